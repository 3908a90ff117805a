/*
 * Manages customer tariff groups in a WPF view model: it lists the groups by name, lets the user
 * create, edit and delete them, and sets or clears the group on the customers behind a filtered
 * list of relations. LoadRelaties rebuilds that list each time the Relatie, Entiteit or
 * IsParticulier filter changes, and it subscribes to every loaded relation so the select-all state
 * follows single ticks. Dialogs report back through DialogConfirmed handlers, which reload data
 * and select the affected group again. All reads and changes go through the shared DbContext and
 * are written with Save or SaveModel.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Windows.Input;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.MVVM;
using PM_Facturatie.Resources;
using BRANODEX;
using BRANODEX.CompositeControls;
using System.ComponentModel;
using System.Data.Entity;
using System.Windows;

namespace PM_Facturatie.ViewModels
{
    public class TariefgroepenViewModel : WindowViewModel
    {
        private List<KlantTariefgroep> tariefgroepen;
        /// <summary>
        /// Maps display labels to the IsParticulier filter: false keeps organisations, true keeps
        /// private customers, and null applies no filter.
        /// </summary>
        private Dictionary<string, bool?> klantsoorten = new Dictionary<string, bool?> { { "Organisatie", false }, { "Particulier", true }, { "Alles", null } };
        private KlantTariefgroep tariefgroep;
        private List<BRANODEX.Facturatie.Domain.Relatie> relaties;
        private BRANODEX.Facturatie.Domain.Relatie relatie;
        private Entiteit entiteit;
        private bool? isParticulier;
        
        public List<KlantTariefgroep> Tariefgroepen
        {
            get { return this.tariefgroepen; }
            set 
            { 
                this.tariefgroepen = value;
                this.RaisePropertyChanged("Tariefgroepen");
            }
        }

        public KlantTariefgroep Tariefgroep
        {
            get { return this.tariefgroep; }
            set
            {
                this.tariefgroep = value;
                this.RaisePropertyChanged("Tariefgroep");
            }
        }

        public List<BRANODEX.Facturatie.Domain.Relatie> Relaties
        {
            get { return this.relaties; }
            set
            {
                this.relaties = value;
                this.RaisePropertyChanged("Relaties");
            }
        }

        /// <summary>
        /// Each filter setter stores the value and reloads the relation list before it raises its
        /// own notification, so Relaties already matches the new filter by then.
        /// </summary>
        public BRANODEX.Facturatie.Domain.Relatie Relatie
        {
            get { return this.relatie; }
            set 
            { 
                this.relatie = value; 
                this.LoadRelaties();
                this.RaisePropertyChanged("Relatie"); 
            }
        }

        public Entiteit Entiteit
        {
            get { return this.entiteit; }
            set 
            { 
                this.entiteit = value;
                this.LoadRelaties();
                this.RaisePropertyChanged("Entiteit"); 
            }
        }

        /// <summary>
        /// Null means no filter on customer type; LoadRelaties compares r.Klant.IsParticulier with
        /// this value only when it is not null.
        /// </summary>
        public bool? IsParticulier
        {
            get { return this.isParticulier; }
            set 
            { 
                this.isParticulier = value;
                this.LoadRelaties();
                this.RaisePropertyChanged("IsParticulier"); 
            }
        }

        public Dictionary<string, bool?> Klantsoorten
        { 
            get { return this.klantsoorten; }
        }

        /// <summary>
        /// The getter returns false for a null or empty list, so an empty result never shows as all
        /// selected. Otherwise it is true only when every loaded relation is ticked.
        /// </summary>
        public bool IsAlleRelatiesSelected
        {
            get 
            {
                if (this.Relaties == null || this.Relaties.Count == 0)
                {
                    return false;
                }

                return this.Relaties.All(r => r.IsSelected);
            }
            set 
            {
                // Ticks or unticks every loaded relation. When a relation raises PropertyChanged
                // for IsSelected, OnRelatiePropertyChanged raises this same notification once per
                // relation as well.
                this.Relaties.ForEach(r => r.IsSelected = value);
                this.RaisePropertyChanged("IsAlleRelatiesSelected"); 
            }
        }

        #region Commands

        public ICommand CreateTariefgroepCommand
        {
            get;
            private set;
        }

        public ICommand SelectTariefgroepCommand
        {
            get;
            private set;
        }

        public ICommand EditTariefgroepTarievenCommand
        {
            get;
            private set;
        }

        public ICommand DeleteTariefgroepCommand
        {
            get;
            private set;
        }

        public ICommand SelectRelatieTariefgroepCommand
        {
            get;
            private set;
        }

        public ICommand DeleteRelatieTariefgroepCommand
        {
            get;
            private set;
        }

        public ICommand SelectRelatieCommand
        {
            get;
            private set;
        }

        public ICommand ClearRelatieCommand
        {
            get;
            private set;
        }

        public ICommand SelectEntiteitCommand
        {
            get;
            private set;
        }

        public ICommand ClearEntiteitCommand
        {
            get;
            private set;
        }

        #endregion Commands

        public TariefgroepenViewModel()
        {
            this.WindowTitle = "Tariefgroepen";
            this.IsReadOnly = true;
        }

        #region Overrides
        
        /// <summary>
        /// The tariff-edit command is enabled only while a group is selected. The two bulk commands
        /// need at least one ticked relation, and the clear commands need their filter to be set.
        /// Clearing goes through the property setter, so the relation list reloads.
        /// </summary>
        protected override void CreateCommands()
        {
            this.CreateTariefgroepCommand = new RelayCommand(param => this.CreateTariefgroep());
            this.SelectTariefgroepCommand = new RelayCommand(param => this.SelectTariefgroep());
            this.EditTariefgroepTarievenCommand = new RelayCommand(param => this.EditTariefgroepTarieven(), param => this.Tariefgroep != null);
            // The group to delete comes from the command parameter, not from the current
            // Tariefgroep.
            this.DeleteTariefgroepCommand = new RelayCommand(param => this.DeleteTariefgroep(param as KlantTariefgroep));

            this.SelectRelatieTariefgroepCommand = new RelayCommand(param => this.SelectRelatieTariefgroep(), param => this.Relaties != null && this.Relaties.Any(r => r.IsSelected));
            this.DeleteRelatieTariefgroepCommand = new RelayCommand(param => this.DeleteRelatieTariefgroep(), param => this.Relaties != null && this.Relaties.Any(r => r.IsSelected));

            this.SelectRelatieCommand = new RelayCommand(param => this.SelectRelatie());
            this.ClearRelatieCommand = new RelayCommand(param => this.Relatie = null, param => this.Relatie != null);

            this.SelectEntiteitCommand = new RelayCommand(param => this.SelectEntiteit());
            this.ClearEntiteitCommand = new RelayCommand(param => this.Entiteit = null, param => this.Entiteit != null);
        }

        /// <summary>
        /// Loads every Entiteit into the context first, then rebuilds the group list and the
        /// relation list, and calls the base class last.
        /// </summary>
        protected override void LoadData()
        {
            DbContext.Entiteiten.Load();

            this.LoadTariefgroepen();
            this.LoadRelaties();

            base.LoadData();
        }

        #endregion Overrides

        #region Private Methods

        private void LoadTariefgroepen()
        {
            this.Tariefgroepen = this.DbContext.KlantTariefgroepen.OrderBy(t => t.Naam).ToList();
        }

        /// <summary>
        /// Detaches the handler before clearing the ticks on the old list, so clearing them raises
        /// no select-all notifications. Clearing matters because the context can return the same
        /// tracked instances again, and old ticks would otherwise carry over into the new list.
        /// </summary>
        private void LoadRelaties()
        {
            if (this.Relaties != null)
            {
                this.Relaties.ForEach(r => r.PropertyChanged -= this.OnRelatiePropertyChanged);
                this.IsAlleRelatiesSelected = false;
            }

            // An ID of 0 stands for no filter, because each Where clause lets all rows through
            // when its ID is 0. Example: with Relatie null and an Entiteit with ID 5, only
            // relations with EntiteitID 5 whose customer is not expired remain.
            int relatieID = this.Relatie != null ? this.Relatie.ID : 0;
            int entiteitID = this.Entiteit != null ? this.Entiteit.ID : 0;
            // Relations of expired customers are always left out. Klant is included so the
            // customer is loaded along with each relation for the type filter and the bulk
            // assignments, and the result is sorted by Zoekcode.
            this.Relaties = this.DbContext.Relaties.Where(r => !r.Klant.IsVervallen)
                                                    .Where(r => relatieID == 0 || r.ID == relatieID)
                                                    .Where(r => entiteitID == 0 || r.EntiteitID == entiteitID)
                                                    .Where(r => this.IsParticulier == null || r.Klant.IsParticulier == this.IsParticulier)
                                                    .Include(r => r.Klant)
                                                    .OrderBy(r => r.Zoekcode)
                                                    .ToList();

            foreach (BRANODEX.Facturatie.Domain.Relatie relatie in this.Relaties)
            {
                EntityBase entity = relatie;
                // Listed relations skip entity validation, and they are watched so their
                // IsSelected changes reach the select-all property.
                entity.ShouldValidateEntity = false;
                entity.PropertyChanged += this.OnRelatiePropertyChanged;
            }
        }

        /// <summary>
        /// After the dialog is confirmed, all data is reloaded and the new group is selected by its
        /// ID from the fresh list. FirstOrDefault leaves the selection null when that ID is not
        /// found.
        /// </summary>
        private void CreateTariefgroep()
        {
            TariefgroepEditViewModel dialogViewModel = new TariefgroepEditViewModel();
            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                dialogViewModel = sender as TariefgroepEditViewModel;
                this.LoadData();
                this.Tariefgroep = this.Tariefgroepen.FirstOrDefault(t => t.ID == dialogViewModel.Tariefgroep.ID);
            };

            WindowService.Current.ShowDialog(dialogViewModel);
        }

        /// <summary>
        /// Opens the edit dialog for the current Tariefgroep by its ID, so it expects a group to be
        /// selected. After confirmation it calls ReloadModel instead of LoadData, then selects the
        /// edited group again by ID.
        /// </summary>
        private void SelectTariefgroep()
        {
            TariefgroepEditViewModel dialogViewModel = new TariefgroepEditViewModel(this.Tariefgroep.ID);
            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                this.ReloadModel();
                this.Tariefgroep = this.Tariefgroepen.FirstOrDefault(t => t.ID == dialogViewModel.Tariefgroep.ID);
            };

            WindowService.Current.ShowDialog(dialogViewModel);
        }

        private void EditTariefgroepTarieven()
        {
            // Navigates to the tariff agreements of the selected group with GoTo instead of
            // opening a dialog.
            TariefafspraakViewModel viewModel = new TariefafspraakViewModel(this.Tariefgroep.ID, true);
            WindowService.Current.GoTo(viewModel);
        }

        /// <summary>
        /// The confirmation text gets a warning prefix when any work-code rate, article price or
        /// staff rate refers to the group. Teksten.DeleteConfirmation is then formatted with the
        /// group as its argument.
        /// </summary>
        private void DeleteTariefgroep(KlantTariefgroep tariefgroep)
        {
            StringBuilder sb = new StringBuilder();
            if (this.DbContext.KlantWerkcodetarieven.Any(w => w.TariefgroepID == tariefgroep.ID) ||
                this.DbContext.KlantArtikelprijzen.Any(a => a.TariefgroepID == tariefgroep.ID) ||
                this.DbContext.KlantPersoneelstarieven.Any(p => p.TariefgroepID == tariefgroep.ID))
            {
                sb.AppendLine("De tariefgroep bevat tarieven.");
                sb.AppendLine();
            }

            sb.Append(Teksten.DeleteConfirmation);
            // Any result other than true, including null, cancels the delete.
            if (WindowService.Current.ShowConfirmationDialog(String.Format(sb.ToString(), tariefgroep)) != true)
            {
                return;
            }

            try
            {
                // Runs after the user has confirmed. When a customer still uses the group, the
                // message is shown and nothing is removed.
                this.ValidateDelete(tariefgroep);
            }
            catch (ServiceException ex)
            {
                WindowService.Current.ShowMessageDialog(ex.Message);
                return;
            }

            // Delete the cascade.
            this.DbContext.KlantWerkcodetarieven.Where(w => w.TariefgroepID == tariefgroep.ID).ToList().ForEach(w => this.DbContext.KlantWerkcodetarieven.Remove(w));
            // ToList materialises each query before the loop, so rows are removed from the set
            // only after it has been fully read.
            this.DbContext.KlantArtikelprijzen.Where(a => a.TariefgroepID == tariefgroep.ID).ToList().ForEach(a => this.DbContext.KlantArtikelprijzen.Remove(a));
            this.DbContext.KlantPersoneelstarieven.Where(p => p.TariefgroepID == tariefgroep.ID).ToList().ForEach(p => this.DbContext.KlantPersoneelstarieven.Remove(p));

            // The group is removed after its dependent rates, and one Save writes all removals
            // together before the lists are rebuilt.
            this.DbContext.KlantTariefgroepen.Remove(tariefgroep);
            this.DbContext.Save();

            // Re-load the data.
            this.LoadData();
        }

        /// <summary>
        /// Blocks the delete only when a customer still refers to the group. A group that has rates
        /// but no customers can be deleted, and its rates are removed with it.
        /// </summary>
        private void ValidateDelete(KlantTariefgroep tariefgroep)
        {
            if (this.DbContext.Klanten.Any(k => k.TariefgroepID == tariefgroep.ID))
            {
                throw new ServiceException(String.Format(Teksten.DeleteDeniedMessage, tariefgroep));
            }
        }

        private void SelectRelatieTariefgroep()
        {
            TariefgroepSelectViewModel dialogViewModel = new TariefgroepSelectViewModel();
            dialogViewModel.DialogConfirmed += (sender, ev) =>
            {
                // The chosen group is looked up in the loaded Tariefgroepen list by ID, so the
                // instance assigned to each customer comes from this view model's list rather than
                // from the dialog.
                KlantTariefgroep tariefgroep = this.Tariefgroepen.SingleOrDefault(t => t.ID == dialogViewModel.CurrentTariefgroep.ID);
                // Only the customers behind ticked relations are changed, and the changes are
                // saved in one call to SaveModel.
                this.Relaties.Where(r => r.IsSelected).ToList().ForEach(r => r.Klant.Tariefgroep = tariefgroep);
                this.SaveModel();
            };

            WindowService.Current.ShowDialog(dialogViewModel);
        }

        /// <summary>
        /// Asks for confirmation, then sets the group of each ticked relation's customer to null
        /// and saves. A dialog result other than true leaves everything unchanged.
        /// </summary>
        private void DeleteRelatieTariefgroep()
        {
            if (WindowService.Current.ShowConfirmationDialog("Weet u zeker dat u voor de geselecteerde klanten de tariefgroep leeg wilt maken?") != true)
            {
                return;
            }

            this.Relaties.Where(r => r.IsSelected).ToList().ForEach(r => r.Klant.Tariefgroep = null);
            this.SaveModel();
        }

        private void SelectRelatie()
        {
            // Both organisation and private customers can be found in the search, whatever the
            // IsParticulier filter is.
            ZoekRelatieFilter filter = new ZoekRelatieFilter() { IsOrganisatieKlantOn = true, IsParticuliereKlantOn = true };
            ZoekRelatie dialog = new ZoekRelatie(filter);
            if (dialog.ShowDialog() != true)
            {
                return;
            }

            // The chosen relation is looked up in the context rather than in the current filtered
            // list.
            this.Relatie = this.DbContext.Relaties.SingleOrDefault(r => r.ID == dialog.CurrentRelatie.ID);
        }

        /// <summary>
        /// Setting Entiteit from the confirmed dialog goes through the property setter, which
        /// reloads the relation list for the new entity.
        /// </summary>
        private void SelectEntiteit()
        {
            EntiteitSelectViewModel dialogViewModel = new EntiteitSelectViewModel();
            dialogViewModel.DialogConfirmed += (sender, ev) =>
            {
                dialogViewModel = sender as EntiteitSelectViewModel;
                this.Entiteit = dialogViewModel.CurrentEntiteit;
            };

            WindowService.Current.ShowDialog(dialogViewModel);
        }

        /// <summary>
        /// Passes on only IsSelected changes from relations, so the select-all checkbox updates
        /// when a single row is ticked or unticked.
        /// </summary>
        private void OnRelatiePropertyChanged(object sender, PropertyChangedEventArgs e)
        {
            if (!(sender is BRANODEX.Facturatie.Domain.Relatie))
            {
                return;
            }

            if (e.PropertyName == "IsSelected")
            {
                this.RaisePropertyChanged("IsAlleRelatiesSelected");
            }
        }
        
        #endregion Private Methods
    }
}
