/*
 * Shows one day registration with its child registrations and invoice links, lets the user edit
 * it, and handles leaving the dialog by jumping to a linked invoice. LoadData fetches the
 * registration by ID with its related data, loads its child registrations into the context and
 * reads the Facturatie rows. OnLoaded hooks the registration's PropertyChanged to cap
 * AantalAfgeboekt at Aantal, and OnClosed removes that handler. Picking a facturation stores its
 * invoice and closes the dialog, asking first whether to save when there are valid changes.
 */
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Windows.Input;
using BRANODEX;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.MVVM;

namespace PM_Facturatie.ViewModels
{
    public class RegistratieDetailsViewModel : DialogViewModel
    {
        #region Fields

        /// <summary>
        /// Key of the registration to show; LoadData also uses it to find the child registrations
        /// and the facturations.
        /// </summary>
        private int dagregistratieID;
        private Dagregistratie dagregistratie;
        private List<BRANODEX.Facturatie.Domain.Facturatie> facturaties;
        private Factuur selectedFactuur;
        private bool isTimeButtonVisible;

        #endregion

        #region Properties

        public RegistratieDetailsViewModel View { get; set; }

        public bool IsAantalAfgeboektEditable
        {
            get
            {
                // Only an indirect werkcode blocks editing; a registration without a werkcode
                // stays editable.
                if (Dagregistratie.Werkcode != null && Dagregistratie.Werkcode.IsIndirect)
                {
                    return false;
                }

                return true;
            }
        }

        public Dagregistratie Dagregistratie
        {
            get { return dagregistratie; }
            set
            {
                dagregistratie = value;

                // The setter reads Relatie and Entiteit, so it expects a loaded, non-null
                // registration with those navigations filled.
                WindowTitle = Dagregistratie.Relatie.ToString();
                WindowSubTitle = Dagregistratie.Entiteit.ToString();
                
                RaisePropertyChanged("Dagregistratie");
            }
        }

        public List<BRANODEX.Facturatie.Domain.Facturatie> Facturaties
        {
            get { return facturaties; }
            set
            {
                facturaties = value;

                RaisePropertyChanged("Facturaties");
            }
        }

        public string FacturatiesTitle
        {
            get
            {
                return "Facturen";
            }
        }

        public Factuur SelectedFactuur
        {
            get { return selectedFactuur; }
            set
            {
                selectedFactuur = value;
            }
        }

        public bool IsTimeButtonVisible
        {
            get { return isTimeButtonVisible; }
            set
            {
                isTimeButtonVisible = value;
                this.RaisePropertyChanged("IsTimeButtonVisible");
            }
        }

        public ICommand SelectFacturatieCommand { get; private set; }

        #endregion

        #region Constructors

        public RegistratieDetailsViewModel(int dagregistratieID)
            : base()
        {
            WindowTitle = "Registratie details";
            this.InitialWidth = 980;
            this.InitialHeight = 600;
            this.Image = "pack://application:,,,/PM.Images;component/Dark/Grondslag48.png";

            this.dagregistratieID = dagregistratieID;
            this.isTimeButtonVisible = false;
        }

        #endregion

        #region Methods

        protected override void CreateCommands()
        {
            SelectFacturatieCommand = new RelayCommand(param =>
            {
                SelectFacturatie(param as BRANODEX.Facturatie.Domain.Facturatie);
            });
        }

        /// <summary>
        /// Runs three queries on the dialog's context: the registration with its related entities,
        /// its children whose BasisregistratieID equals this ID, and its facturations with their
        /// invoices. The children are only loaded into the context and are not assigned to a
        /// property here.
        /// </summary>
        protected override void LoadData()
        {
            // laad eerst de 1ste dagregistratie: die waarvan de ID door de user is aangeklikt
            Dagregistratie = DbContext.Dagregistraties
                .Include(d => d.Relatie.Klant)
                .Include(d => d.Entiteit)
                .Include(d => d.Personeelslid)
                .Include(d => d.Werkcode.Werkcodegroep)
                .Include(d => d.Tariefcode)
                .Include(d => d.Artikel.Werkcodegroep)
                .SingleOrDefault(d => d.ID == dagregistratieID);
                
            // laad dan de eventuele kindregistraties
            DbContext.Dagregistraties.Where(d => d.BasisregistratieID == dagregistratieID)
                .Include(d => d.Werkcode)
                .Include(d => d.Artikel)
                .Load();

            // laad de facturatie-informatie
            Facturaties = DbContext.Facturaties.Where(f => f.DagregistratieID == dagregistratieID)
                .Include(f => f.Factuur)
                .ToList();

            base.LoadData();
        }

        protected override void OnLoaded()
        {
            // Subscribed after loading so the handler works on the loaded registration; OnClosed
            // removes it again.
            this.Dagregistratie.PropertyChanged += OnDagregistratiePropertyChanged;
        }

        private void OnDagregistratiePropertyChanged(object sender, System.ComponentModel.PropertyChangedEventArgs e)
        {
            // Example: with Aantal 5, a user entry of 7 is reset to 5. That assignment raises the
            // event again, but 5 > 5 is false, so it does not go further.
            if (e.PropertyName == "AantalAfgeboekt" && (Dagregistratie.AantalAfgeboekt > Dagregistratie.Aantal))
            {
                Dagregistratie.AantalAfgeboekt = Dagregistratie.Aantal;
            }
        }

        private void SelectFacturatie(BRANODEX.Facturatie.Domain.Facturatie facturatie)
        {
            if (!this.IsValid)
            {
                return;
            }

            // Set before the decision, so the invoice is recorded whichever way the dialog closes;
            // if the prompt is cancelled it stays set while the dialog remains open.
            selectedFactuur = facturatie.Factuur;

            // Without valid changes there is nothing to save, so the dialog closes through Cancel.
            if (CanConfirm())
            {
                bool? userChoice = WindowService.Current.ShowConfirmationDialog("\r\nU staat op het punt het scherm te verlaten. " +
                    "\r\nWilt u de huidige wijzigingen opslaan? " +
                    "\r\n\r\nKies Ja als u de wijzigingen wilt bewaren." +
                    "\r\nKies Nee als u de wijzigingen niet wilt bewaren." +
                    "\r\nKies Annuleren als u op het huidige scherm wilt blijven."
                );

                // A missing value means Annuleren: the user stays on this screen.
                if (!userChoice.HasValue)
                {
                    return;
                }

                if (userChoice.Value)
                {
                    // Saves through Confirm; if saving fails, the dialog stays open.
                    Confirm();
                }
                else
                {
                    Cancel();
                }
            }
            else
            {
                Cancel();
            }
        }

        public override void OnClosed()
        {
            // Pairs with the subscription in OnLoaded.
            Dagregistratie.PropertyChanged -= OnDagregistratiePropertyChanged;

            base.OnClosed();
        }

        protected override bool CanConfirm()
        {
            return HasChanges() && IsValid;
        }

        protected override void Confirm()
        {
            // The dialog closes through base.Confirm only when SaveModel reports success.
            bool success = SaveModel();
            if (!success)
            {
                return;
            }

            base.Confirm();
        }

        #endregion
    }
}
