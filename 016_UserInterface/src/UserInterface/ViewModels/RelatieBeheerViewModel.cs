using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Windows.Input;
using BRANODEX;
using BRANODEX.Domain;
using BRANODEX.Services;
using BusinessLogic;
using UserInterface.MVVM;

namespace UserInterface.ViewModels
{
    /// <summary>
    /// The basic data of one relation (name, search code, entity, dossier schema, role and
    /// addresses), opened from a relation list or the relation card, or for a new relation of the
    /// list's type.
    /// </summary>
    public class RelatieBeheerViewModel : WindowViewModel
    {
        private readonly int relatieID;
        private readonly RelatieType relatieType;
        private readonly bool? isActief;
        private Relatie relatie;
        private List<Entiteit> entiteiten;
        private List<Dossierschema> dossierschemas;

        /// <summary>
        /// A new relation of the given type.
        /// </summary>
        public RelatieBeheerViewModel(RelatieType relatieType)
            : this(0, relatieType, true)
        {
        }

        public RelatieBeheerViewModel(int relatieID, RelatieType relatieType, bool? isActief)
        {
            this.relatieID = relatieID;
            this.relatieType = relatieType;
            this.isActief = isActief;

            helpFile = "pm-record/beheer.html";
            WindowTitle = "Beheer - Basisgegevens";
            WindowSubTitle = relatieID > 0 ? string.Empty : "Nieuwe relatie";
            IsRelatieSpecifiek = false;
        }

        public Relatie Relatie
        {
            get { return relatie; }
            private set { relatie = value; RaisePropertyChanged(); }
        }

        public RelatieType RelatieType
        {
            get { return relatieType; }
        }

        public bool? IsActief
        {
            get { return isActief; }
        }

        public List<Entiteit> Entiteiten
        {
            get { return entiteiten; }
            private set { entiteiten = value; RaisePropertyChanged(); }
        }

        public List<Dossierschema> Dossierschemas
        {
            get { return dossierschemas; }
            private set { dossierschemas = value; RaisePropertyChanged(); }
        }

        public ICommand EditRelatieAdresCommand { get; private set; }

        protected override void CreateCommands()
        {
            // The parameter is the address type to edit.
            EditRelatieAdresCommand = new RelayCommand(
                param => WindowService.Current.ShowDialog(new RelatieAdresViewModel(this, Relatie, (AdresType)param)),
                param => param is AdresType && Relatie != null && AuthorizationService.Current.HeeftMutatierechten(AutorisatieObjectID.Basisgegevens));
        }

        protected override void LoadReadOnlyData()
        {
            Entiteiten = DbContext.Entiteiten.OrderBy(e => e.Naam).ToList();
            // The address dialogs read the countries from this context.
            DbContext.Landen.Load();
            Dossierschemas = new DossierService(DbContext).GetDossierschemas(relatieID);
        }

        protected override void LoadData()
        {
            if (relatieID > 0)
            {
                DbContext.RelatieAdressen.Where(ra => ra.RelatieID == relatieID).Include(ra => ra.Adres.Land).Load();
                Relatie = DbContext.Relaties.Where(r => r.ID == relatieID)
                                            .Include(r => r.Klant)
                                            .Include(r => r.Leverancier)
                                            .Include(r => r.Adviseur)
                                            .Include(r => r.Kvk)
                                            .Include(r => r.Belastingdienst)
                                            .Include(r => r.Uwv)
                                            .Include(r => r.Entiteit)
                                            .Include(r => r.Dossierschema)
                                            .SingleOrDefault();
                WindowSubTitle = Relatie?.ToString();
            }
            else
            {
                Relatie = CreateRelatie();
            }

            base.LoadData();
        }

        /// <summary>
        /// A new relation gets the default dossier schema and the default entity, or the only
        /// entity when there is just one.
        /// </summary>
        private Relatie CreateRelatie()
        {
            var nieuweRelatie = RelatieService.CreateRelatie(relatieType);
            DbContext.Relaties.Add(nieuweRelatie);

            new DossierService(DbContext).AssignDefaultSchema(nieuweRelatie, Dossierschemas);

            nieuweRelatie.Entiteit = Entiteiten.FirstOrDefault(e => e.IsDefault);
            if (nieuweRelatie.Entiteit == null && Entiteiten.Count == 1)
            {
                nieuweRelatie.Entiteit = Entiteiten.Single();
            }

            return nieuweRelatie;
        }

        /// <summary>
        /// The search code, CRM account and entity are checked before saving; a changed search
        /// code renames the relation's dossier folder.
        /// </summary>
        protected override bool OnSaving()
        {
            new RelatieService(DbContext).ValidateSave();

            if (!Relatie.IsAdded)
            {
                new DossierService(DbContext).RenameDossier(Relatie);
            }

            return true;
        }

        protected override void OnSaved()
        {
            WindowSubTitle = Relatie.ToString();
        }
    }
}
