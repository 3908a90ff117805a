/*
 * Edits an Adres through a copy, so the caller's object changes only when the user confirms.
 * LoadData loads the countries, copies the original into a new Adres and adds that copy to the
 * dialog's DbContext. OnLoaded then calls AcceptContextChanges on that context. Confirm is enabled
 * when the copy's entry state is no longer Unchanged and the dialog is valid; it then copies the
 * edited values back onto the original. The two convert commands switch the copy between a street
 * address and a postbus address.
 */
using BusinessLogic;
using BRANODEX.Domain;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Input;
using UserInterface.MVVM;

namespace UserInterface.ViewModels
{
    public class AdresEditViewModel : DialogViewModel
    {
        private Adres adres;

        private Adres clone;
        public Adres Clone
        {
            get { return clone; }
            set
            {
                clone = value;
                RaisePropertyChanged(nameof(Clone));
            }
        }

        #region ModelPropertys
        private List<Land> landen;
        public List<Land> Landen
        {
            get { return landen; }
            set
            {
                landen = value;
                RaisePropertyChanged(nameof(Landen));
            }
        }
        #endregion

        #region Commands
        public ICommand ConvertToStandaardAdresCommand { get; private set; }
        public ICommand ConvertToPostbusAdresCommand { get; private set; }
        #endregion

        public AdresEditViewModel(Adres adres)
        {
            this.adres = adres;
            this.WindowTitle = adres.IsAdded ? "Nieuw adres" : "Adres";
            this.InitialWidth = 800;
            this.InitialHeight = 280;
        }

        protected override void CreateCommands()
        {
            // Each convert command is enabled only in the opposite mode, so only one of the two is
            // available at a time.
            this.ConvertToStandaardAdresCommand = new BRANODEX.RelayCommand(param => ConvertToStandaardAdres(), param => Clone.IsPostbus);
            this.ConvertToPostbusAdresCommand = new BRANODEX.RelayCommand(param => ConvertToPostbusAdres(), param => !Clone.IsPostbus);

        }

        protected override void LoadData()
        {
            Landen = DbContext.Landen.OrderBy(l => l.Naam).ToList();

            Clone = new Adres();
            Adres.CopyAdres(adres, Clone);

            // Only the clone is added to the context; CanConfirm reads its entry state to detect
            // edits. The caller's Adres is not added here.
            DbContext.Adressen.Add(Clone);
            base.LoadData();
        }

        protected override void OnLoaded()
        {
            this.DbContext.AcceptContextChanges();
        }

        void ConvertToStandaardAdres()
        {
            Clone.IsPostbus = false;
            // Converting back to a standard address empties Straat, which removes the fixed
            // "Postbus" text set by the other command.
            Clone.Straat = "";
            Clone.Huisnummer = null;
        }

        void ConvertToPostbusAdres()
        {
            // Postbus mode sets Straat to the literal "Postbus" and clears the house number, its
            // suffix, the region name and the location description.
            Clone.IsPostbus = true;
            Clone.Straat = "Postbus";
            Clone.Huisnummer = null;
            Clone.Huisnummertoevoeging = null;
            Clone.Regionaam = null;
            Clone.Locatieomschrijving = null;
        }

        protected override bool CanConfirm()
        {
            return Clone != null
                && (DbContext.Entry(Clone).State != System.Data.Entity.EntityState.Unchanged)
                && IsValid;
        }

        protected override void Confirm()
        {
            // Copies the edited clone back onto the caller's Adres before the base confirm runs.
            Adres.CopyAdres(Clone, adres);

            base.Confirm();
        }

    }
}
