/*
 * Shows the notes (aantekeningen) of the relation held in ApplicationState.Current.Relatie,
 * filtered by status, year, type and category text. Each filter setter re-runs the database query,
 * so the list always reflects the filter values. Commands open an edit dialog to create or change
 * a note, delete a note, mark one as handled, or build a report. Edits are made through the shared
 * DbContext, and the list is refreshed afterwards.
 */
using BusinessLogic;
using BRANODEX;
using BRANODEX.Domain;
using BRANODEX.Services;
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Data.Entity.Validation;
using System.Linq;
using System.Windows.Input;
using UserInterface.MVVM;
using UserInterface.Resources;

namespace UserInterface.ViewModels
{
    /// <summary>
    /// Every filter property feeds GetAantekeningen. Setters marked with an equality check skip the
    /// query when the value is unchanged; the others re-query on every assignment.
    /// </summary>
    public class AantekeningenViewModel : WindowViewModel
    {
        private List<Aantekening> aantekeningen;
        private Aantekening currentAantekening;
        /// <summary>
        /// Starts true, so on first load only notes that are still open are listed.
        /// </summary>
        private bool isOpenstaand = true;
        private bool isAfgehandeld;
        private string jaar;
        private AantekeningType aantekeningType;
        private string categorieZoektekst;
        private string[] boekjaren;
        private List<AantekeningType> aantekeningTypen;

        public List<Aantekening> Aantekeningen
        {
            get
            {
                return this.aantekeningen;
            }
            set
            {
                this.aantekeningen = value;
                this.RaisePropertyChanged("Aantekeningen");
            }
        }

        public Aantekening CurrentAantekening
        {
            get
            {
                return this.currentAantekening;
            }
            set
            {
                this.currentAantekening = value;
                this.RaisePropertyChanged("CurrentAantekening");
            }
        }

        public bool IsOpenstaand
        {
            get
            {
                return this.isOpenstaand;
            }
            set
            {
                // Returning early avoids a needless database round trip when the view writes back
                // the same value.
                if (value == isOpenstaand)
                {
                    return;
                }

                this.isOpenstaand = value;
                // The list is reloaded before the change is announced, so bindings that react to
                // the notification already see the new results.
                this.LoadData();
                this.RaisePropertyChanged("IsOpenstaand");
            }
        }

        public bool IsAfgehandeld
        {
            get
            {
                return this.isAfgehandeld;
            }
            set
            {
                if (value == this.isAfgehandeld)
                {
                    return;
                }

                this.isAfgehandeld = value;
                this.LoadData();
                this.RaisePropertyChanged("IsAfgehandeld");
            }
        }

        public string Jaar
        {
            get
            {
                return this.jaar;
            }
            set
            {
                this.jaar = value;
                this.LoadData();
                RaisePropertyChanged("Jaar");
            }
        }

        public AantekeningType AantekeningType 
        {
            get
            {
                return this.aantekeningType;
            }
            set
            {
                this.aantekeningType = value;
                this.LoadData();
                this.RaisePropertyChanged("AantekeningType");
            }
        }

        public string CategorieZoektekst
        {
            get
            {
                return this.categorieZoektekst;
            }
            set
            {
                if (value == this.categorieZoektekst)
                {
                    return;
                }

                this.categorieZoektekst = value;
                // Calls GetAantekeningen directly rather than LoadData, so it runs the query
                // without LoadData's null-context check and without the base LoadData step.
                this.Aantekeningen = GetAantekeningen();
                this.RaisePropertyChanged("CategorieZoektekst");
            }
        }

        public string[] Boekjaren 
        {
            get
            {
                return this.boekjaren;
            }
            set
            {
                this.boekjaren = value;
                this.RaisePropertyChanged("Boekjaren");
            }
        }

        public List<AantekeningType> AantekeningTypen
        {
            get
            {
                // Loaded once on first access, sorted by name, and cached; types added later are
                // not picked up by this instance.
                if (this.aantekeningTypen == null)
                {
                    this.aantekeningTypen = DbContext.AantekeningTypen.OrderBy(a => a.Naam).ToList();
                }

                return this.aantekeningTypen;
            }
        }

        public ICommand CreateCommand { get; private set; }
        public ICommand SelectCommand { get; private set; }
        public ICommand DeleteCommand { get; private set; }
        public ICommand MarkeerAfgehandeldCommand {  get; private set; }
        public ICommand CreateReportCommand { get; private set; }

        public AantekeningenViewModel()
        {
            this.WindowTitle = "Aantekeningen";
            // Requires a current relation to be set before construction, because both subtitles
            // are read from it.
            this.WindowSubTitle = ApplicationState.Current.Relatie.ToString();
            this.WindowSubSubTitle =ApplicationState.Current.Relatie.RelatieTypeInformatie;
            this.IsReadOnly = true;
        }

        protected override void CreateCommands()
        {
            this.CreateCommand = new RelayCommand(param => { this.Create(); });
            // Select is enabled only while a note is selected, because Select reads
            // CurrentAantekening.ID.
            this.SelectCommand = new RelayCommand(param => { this.Select(); }, param => { return this.CurrentAantekening != null; });
            // The note to delete comes from the command parameter, not from CurrentAantekening.
            this.DeleteCommand = new RelayCommand(param => { this.Delete(param as Aantekening); });
            this.MarkeerAfgehandeldCommand = new RelayCommand(
                param => { this.MarkeerAfgehandeld(); },
                param => { return this.CanMarkeerAfgehandeld(); });
            // A report is offered only when the current filtered list holds at least one note.
            this.CreateReportCommand = new RelayCommand(param => { this.CreateReport(); }, param => { return this.Aantekeningen != null && Aantekeningen.Count > 0; });
        }

        protected override void LoadReadOnlyData()
        {
            AantekeningService service = new AantekeningService(DbContext);

            // Years come back newest first and are turned into strings, because the Jaar filter
            // compares them as text.
            var boekjaren = service.GetBoekjaren().OrderByDescending(j => j).Select(j => j.ToString()).ToArray();

            this.Boekjaren = boekjaren;
        }

        protected override void LoadData()
        {
            // Setters can call LoadData before the context exists; in that case nothing is
            // queried.
            if (this.DbContext == null)
            {
                return;
            }

            this.Aantekeningen = this.GetAantekeningen();

            base.LoadData();
        }

        private void Create()
        {
            AantekeningEditViewModel aantekeningViewModel = new AantekeningEditViewModel();
            // After the dialog is confirmed, the list is reloaded so the new note appears. The
            // note is then selected by ID; FirstOrDefault gives null when the new note falls
            // outside the current filters.
            aantekeningViewModel.DialogConfirmed += (sender, e) =>
            {
                aantekeningViewModel = sender as AantekeningEditViewModel;

                this.LoadData();

                this.CurrentAantekening = this.Aantekeningen.FirstOrDefault(a => a.ID == aantekeningViewModel.Aantekening.ID);
            };

            WindowService.Current.ShowDialog(aantekeningViewModel);
        }

        private void Select()
        {
            AantekeningEditViewModel aantekeningViewModel = new AantekeningEditViewModel(this.CurrentAantekening.ID);
            aantekeningViewModel.DialogConfirmed += (sender, e) =>
            {
                // Reload refreshes the entity's own values from the database. GereageerdDoor is
                // then loaded explicitly when it is not yet loaded, so the changed reference is
                // filled in.
                this.DbContext.Entry(this.CurrentAantekening).Reload();
                if (!this.DbContext.Entry(this.CurrentAantekening).Reference(a => a.GereageerdDoor).IsLoaded)
                {
                    this.DbContext.Entry(this.CurrentAantekening).Reference(a => a.GereageerdDoor).Load();
                }
            };

            WindowService.Current.ShowDialog(aantekeningViewModel);
        }

        private void Delete(Aantekening aantekening)
        {
            bool? confirm = WindowService.Current.ShowConfirmationDialog(string.Format(Teksten.DeleteConfirmation, "deze aantekening"));

            // Only an explicit yes continues; a dismissed dialog yields null and counts as a
            // cancel.
            if (confirm == false || !confirm.HasValue)
            {
                return;
            }

            this.DbContext.Aantekeningen.Remove(aantekening);
            // The note is removed and saved before the list is reloaded, so the reloaded list no
            // longer contains it.
            this.DbContext.Save();

            this.LoadData();
        }

        private void MarkeerAfgehandeld()
        {
            bool? confirm = WindowService.Current.ShowConfirmationDialog(string.Format(Teksten.AfhandelingConfirmation, "de aantekening"));

            if (confirm == false || !confirm.HasValue)
            {
                return;
            }

            // The flag is set on the tracked entity, so the Save below persists it.
            this.CurrentAantekening.IsAfgehandeld = true;

            try
            {
                this.DbContext.Save();
            }
            catch (DbEntityValidationException ex)
            {
                // On a validation error the entity is reloaded, which puts the flag back to its
                // stored value, and then the errors are shown.
                this.DbContext.Entry(this.CurrentAantekening).Reload();
                WindowService.Current.ShowValidationErrorDialog(ex);
            }
        }

        private bool CanMarkeerAfgehandeld()
        {
            // Enabled only for a selected note that is not yet handled.
            return this.CurrentAantekening != null && !this.CurrentAantekening.IsAfgehandeld;
        }

        private List<Aantekening> GetAantekeningen()
        {
            // A missing type becomes 0, and 0 means "all types" in the query below.
            int aantekeningTypeID = this.AantekeningType != null ? this.AantekeningType.ID : 0;

            // The status part works like this: with IsOpenstaand on and IsAfgehandeld off, only
            // open notes match; with both on, all notes match; with both off, none match. Empty
            // year or category text disables that filter. The three references are included in the
            // same query, and results are ordered newest first by creation date.
            return DbContext.Aantekeningen.Where(a =>
                    a.RelatieID == ApplicationState.Current.Relatie.ID
                    && (this.IsOpenstaand && !a.IsAfgehandeld || this.IsAfgehandeld && a.IsAfgehandeld)
                    && (string.IsNullOrEmpty(this.Jaar) || a.Jaar == this.Jaar)
                    && (aantekeningTypeID == 0 || a.TypeID == aantekeningTypeID)
                    && (string.IsNullOrEmpty(this.CategorieZoektekst) || a.Categorie.Contains(this.CategorieZoektekst)))
                .Include(a => a.AangemaaktDoor)
                .Include(a => a.GereageerdDoor)
                .Include(a => a.Type)
                .OrderByDescending(a => a.AanmaakDatum)
                .ToList();
        }

        /// <summary>
        /// Creëert een rapport met alle aantekeningen die voldoen aan de filtercriteria.
        /// </summary>
        private void CreateReport()
        {
            // The report receives the list already filtered on screen, so it contains exactly the
            // notes that are shown.
            AantekeningenReportViewModel reportViewModel = new AantekeningenReportViewModel(this.Aantekeningen);

            WindowService.Current.ShowDialog(reportViewModel);
        }
    }
}
