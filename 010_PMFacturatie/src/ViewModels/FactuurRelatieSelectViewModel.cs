/*
 * Lets the user choose the relation to invoice and the entity the invoice is issued under. The
 * relation comes either from the constructor IDs, in OnLoaded, or from the relation search dialog.
 * SelectRelatie(int) loads the relation with its Klant, preloads either the linked invoice
 * relation or the subcustomers, and sets IsRelatiegroepering. The setters form a chain:
 * IsRelatiegroepering recomputes FactuurNaarRelatie, and the FactuurNaarRelatie setter recomputes
 * Entiteit, so a change of grouping or relation refreshes both. Confirm is possible once a
 * relation and an entity are both set.
 */
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Windows.Input;
using BRANODEX;
using BRANODEX.CompositeControls;
using BRANODEX.Domain.DataAnnotations;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.BusinessLogic;
using PM_Facturatie.MVVM;

namespace PM_Facturatie.ViewModels
{
    public class FactuurRelatieSelectViewModel : DialogViewModel
    {
        /// <summary>
        /// Set once by the constructor. It gates subcustomer loading in SelectRelatie(int) and
        /// feeds IsSubklantenEnabled.
        /// </summary>
        private readonly bool isSubklantenSupported;
        /// <summary>
        /// Both IDs stay zero with the short constructor. OnLoaded preselects a relation only when
        /// relatieID is above zero, and a factuurNaarRelatieID of zero switches grouping off after
        /// that preselection.
        /// </summary>
        private readonly int relatieID;
        private readonly int factuurNaarRelatieID;

        private Relatie relatie;
        private bool isRelatiegroepering;
        private Relatie factuurNaarRelatie;
        private Entiteit entiteit;
        private string userMessage;
        private List<Entiteit> entiteiten;

        public Relatie Relatie
        {
            get { return this.relatie; }
            set
            {
                this.relatie = value;
                this.RaisePropertyChanged(nameof(this.Relatie));
            }
        }

        public bool IsRelatiegroepering
        {
            get { return this.isRelatiegroepering; }
            set
            {
                this.isRelatiegroepering = value;

                // Recomputing here also resets Entiteit through the FactuurNaarRelatie setter, so
                // toggling grouping can change the entity.
                this.FactuurNaarRelatie = this.CalculateFactuurNaarRelatie();

                this.RaisePropertyChanged(nameof(this.IsRelatiegroepering));
            }
        }

        public Relatie FactuurNaarRelatie
        {
            get { return this.factuurNaarRelatie; }
            set
            {
                this.factuurNaarRelatie = value;

                // Entiteit is derived again on every change, so an entity picked through
                // SelectEntiteit is replaced whenever the relation or the grouping changes.
                this.Entiteit = this.CalculateEntiteit();

                this.RaisePropertyChanged(nameof(this.FactuurNaarRelatie));
            }
        }

        public bool IsSubklantenEnabled
        {
            get
            {
                // True only when subcustomers are supported, a relation is selected and its
                // Subklanten collection has items. It has no setter, so SelectRelatie(int) raises
                // its change notification explicitly.
                return this.isSubklantenSupported && this.Relatie != null && this.Relatie.Subklanten != null && this.Relatie.Subklanten.Any();
            }
        }

        public Relatie SubRelatie
        {
            get
            {
                if (this.Relatie == null)
                    return null;

                // The selected relation counts as a subrelation only when grouping is on and its
                // Klant links to another invoice relation. Example: relation 12 invoicing to
                // relation 7, with grouping on, gives SubRelatie 12 and FactuurNaarRelatie 7; with
                // grouping off, SubRelatie is null.
                if (this.IsRelatiegroepering && this.Relatie.Klant.FactuurNaarRelatie != null)
                    return this.Relatie;

                return null;
            }
        }

        public Entiteit Entiteit
        {
            get { return this.entiteit; }
            set
            {
                this.entiteit = value;
                this.RaisePropertyChanged(nameof(this.Entiteit));
            }
        }

        public string UserMessage
        {
            get { return this.userMessage; }
            set
            {
                this.userMessage = value;
                this.RaisePropertyChanged(nameof(this.UserMessage));
            }
        }

        public List<Entiteit> Entiteiten
        {
            get { return this.entiteiten; }
            set
            {
                this.entiteiten = value;
                this.RaisePropertyChanged(nameof(this.Entiteiten));
            }
        }

        public ICommand SelectRelatieCommand { get; private set; }
        public ICommand SelectEntiteitCommand { get; private set; }

        public FactuurRelatieSelectViewModel(string windowTitle, bool isSubklantenSupported)
        {
            this.WindowTitle = windowTitle;
            this.isSubklantenSupported = isSubklantenSupported;

            this.IsReadOnly = true;

            this.InitialWidth = 660;
            this.InitialHeight = 500;
        }

        public FactuurRelatieSelectViewModel(string windowTitle, bool isSubklantenSupported, int relatieID, int factuurNaarRelatieID) : this(windowTitle, isSubklantenSupported)
        {
            this.relatieID = relatieID;
            this.factuurNaarRelatieID = factuurNaarRelatieID;
        }

        protected override void CreateCommands()
        {
            this.SelectRelatieCommand = new RelayCommand(param => this.SelectRelatie());
            this.SelectEntiteitCommand = new RelayCommand(param => this.SelectEntiteit(), param => true);
        }

        protected override void LoadReadOnlyData()
        {
            // Loading the list into the context also fills DbContext.Entiteiten.Local, which
            // CalculateEntiteit searches when invoicing is based on the employee.
            this.Entiteiten = this.DbContext.Entiteiten.OrderBy(e => e.Naam).ToList();
        }

        protected override void OnLoaded()
        {
            if (this.relatieID > 0)
            {
                this.SelectRelatie(this.relatieID);

                // Keeps grouping only when the caller supplied an invoice relation ID; a grouped
                // relation opened with an ID of zero is shown ungrouped.
                if (this.IsRelatiegroepering && this.factuurNaarRelatieID == 0)
                    this.IsRelatiegroepering = false;
            }

            // Reached when no ID was given or the selection left Relatie null. The search dialog
            // is opened, and if the user makes no choice there, this dialog is cancelled too.
            if (this.Relatie == null)
            {
                WindowService.Current.EnableUserInput();
                this.SelectRelatie();

                if (this.Relatie == null)
                    this.Cancel();
            }

            // The hint follows the same setting that CalculateEntiteit uses to choose between the
            // employee's entity and the customer's entity.
            this.UserMessage = InstellingenHelperService.GetIsFacturatieObvMedewerker() ? "De entiteit wordt standaard ingesteld op de entiteit van de medewerker." : "De entiteit wordt standaard ingesteld op de entiteit van de klant.";                       
        }

        private void SelectRelatie()
        {
            var view = new ZoekRelatie(new ZoekRelatieFilter() { IsOrganisatieKlantOn = true, IsParticuliereKlantOn = true });
            var succesful = view.ShowDialog();

            // ShowDialog returns a nullable bool, so a cancelled or closed search (false or null)
            // leaves the current selection unchanged.
            if (succesful != true) return;

            this.SelectRelatie(view.CurrentRelatie.ID);
        }

        private void SelectRelatie(int relatieID)
        {
            // Turning grouping off before the new relation is assigned recomputes
            // FactuurNaarRelatie and Entiteit once. The call at the end of this method sets the
            // final values for the new relation.
            this.IsRelatiegroepering = false;
            this.Relatie = this.DbContext.Relaties.Include(r => r.Klant).SingleOrDefault(r => r.ID == relatieID);
            
            var factuurIsNaarRelatie = this.Relatie.Klant.FactuurNaarRelatieID.HasValue;

            if (factuurIsNaarRelatie)
            {
                // Loading the invoice relation with its Klant into the context lets Entity
                // Framework fill Relatie.Klant.FactuurNaarRelatie, which
                // CalculateFactuurNaarRelatie and SubRelatie read.
                this.DbContext.Relaties.Where(r => r.ID == this.Relatie.Klant.FactuurNaarRelatieID.Value).Include(r => r.Klant).Load();
                this.IsRelatiegroepering = true;
                
            }
            else if (this.isSubklantenSupported)
            {
                // Tracks every relation whose Klant invoices to the selected relation, so they
                // show up in its Subklanten collection.
                this.DbContext.Relaties.Where(r => r.Klant.FactuurNaarRelatieID == this.Relatie.ID).Include(r => r.Klant).OrderBy(r => r.Naam).Load();
                this.IsRelatiegroepering = false;
            }

            this.RaisePropertyChanged(nameof(this.IsSubklantenEnabled));
            this.Relatie.RaisePropertyChanged("Subklanten"); // We moeten via deze omweg de Subklanten property forceren, omdat de OrderBy niet wordt meegenomen bij de Include

            this.FactuurNaarRelatie = this.CalculateFactuurNaarRelatie();
        }

        private Relatie CalculateFactuurNaarRelatie()
        {
            if (this.Relatie == null)
                return null;

            // Grouping redirects the invoice only when the linked relation is actually loaded.
            // Otherwise the selected relation is invoiced itself.
            if (this.IsRelatiegroepering && this.Relatie.Klant.FactuurNaarRelatie != null)
                return this.Relatie.Klant.FactuurNaarRelatie;

            return this.Relatie;
        }

        private Entiteit CalculateEntiteit()
        {
            // In employee-based invoicing, the entity whose ID equals Gebruiker.EntiteitID is
            // taken from the locally loaded entities, whatever relation is chosen.
            if (InstellingenHelperService.GetIsFacturatieObvMedewerker())
                return this.DbContext.Entiteiten.Local.SingleOrDefault(e => e.ID == Gebruiker.EntiteitID);

            // Otherwise the entity of the invoice relation is used, or null when there is none,
            // which keeps CanConfirm false.
            return this.FactuurNaarRelatie == null ? null : this.FactuurNaarRelatie.Entiteit;
        }

        private void SelectEntiteit()
        {
            var dialogViewModel = new EntiteitSelectViewModel();
            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                // The chosen entity is read from the dialog that raised the event and stays in
                // place until the relation or grouping changes again.
                dialogViewModel = sender as EntiteitSelectViewModel;
                this.Entiteit = dialogViewModel.CurrentEntiteit;
            };

            WindowService.Current.ShowDialog(dialogViewModel);
        }

        protected override bool CanConfirm()
        {
            return this.Relatie != null && this.Entiteit != null;
        }
    }
}
