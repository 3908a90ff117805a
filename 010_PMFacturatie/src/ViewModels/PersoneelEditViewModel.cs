/*
 * Edits one staff member (Personeelslid) and that person's rate-code rows in a dialog, working
 * directly on the shared DbContext. The constructor stores the starting ID and an optional ordered
 * ID list. LoadData loads the record, and the Vorige/Volgende commands move persoonID one place in
 * that list and reload through the same EditPersoneelslid path. Each loaded or created
 * PersoneelTariefcode gets a PropertyChanged handler, so a changed Startdatum recomputes every end
 * date. Those handlers are taken off when another record replaces the current one and in Cleanup.
 * Confirm closes the dialog only after SaveModel succeeds.
 */
namespace PM_Facturatie.ViewModels
{
    using System.Collections.Generic;
    using System.Data.Entity;
    using System.Linq;
    using System.Windows.Input;
    using BRANODEX;
    using BRANODEX.Facturatie.Domain;
    using PM_Facturatie.MVVM;
    using System.ComponentModel;
    using PM_Facturatie.Resources;

    public class PersoneelEditViewModel : DialogViewModel
    {
        /// <summary>
        /// ID of the staff member to load next; the navigation methods change it before reloading.
        /// </summary>
        private int persoonID;
        /// <summary>
        /// Ordered IDs for navigation; when null, both navigation commands stay disabled.
        /// </summary>
        private List<int> persoonIDs;
        private Personeelslid personeelslid;
        private List<Tariefcode> tariefcodes;

        public Personeelslid Personeelslid
        {
            get { return personeelslid; }
            set
            {
                personeelslid = value;
                RaisePropertyChanged("Personeelslid");
            }
        }

        public List<Tariefcode> Tariefcodes
        {
            get { return tariefcodes; }
            set
            {
                tariefcodes = value;
                RaisePropertyChanged("Tariefcodes");
            }
        }

        public ICommand VorigeCommand { get; private set; }
        public ICommand VolgendeCommand { get; private set; }

        public ICommand CreatePersoneelTariefcodeCommand { get; private set; }
        public ICommand DeletePersoneelTariefcodeCommand { get; private set; }

        public PersoneelEditViewModel(int personeelslidID, List<int> persoonIDs)
        {
            this.persoonID = personeelslidID;
            this.persoonIDs = persoonIDs;
            this.WindowTitle = "Personeelslid";
            this.InitialWidth = 700;
            this.InitialHeight = 600;
        }

        protected override void CreateCommands()
        {
            // Enabled only when the current record is not the first in the list, e.g. with [5, 8,
            // 12] and current ID 5 it is disabled; IsValid must also hold, so invalid input blocks
            // navigation.
            VorigeCommand = new RelayCommand(param => LoadVorige(), param => this.IsValid && this.persoonIDs != null && this.Personeelslid.ID != this.persoonIDs.First());
            VolgendeCommand = new RelayCommand(param => LoadVolgende(), param => this.IsValid && this.persoonIDs != null && this.Personeelslid.ID != this.persoonIDs.Last());

            CreatePersoneelTariefcodeCommand = new RelayCommand(param => CreatePersoneelTariefcode());
            // The parameter is cast with as, so anything that is not a PersoneelTariefcode arrives
            // as null.
            DeletePersoneelTariefcodeCommand = new RelayCommand(param => DeletePersoneelTariefcode(param as PersoneelTariefcode));
        }

        protected override void LoadReadOnlyData()
        {
            Tariefcodes = DbContext.Tariefcodes.OrderBy(p => p.ID).ToList();
        }

        protected override void LoadData()
        {
            EditPersoneelslid();
            base.LoadData();
        }

        private void EditPersoneelslid()
        {
            // Pending changes are saved before switching. A failed save keeps the current staff
            // member loaded and sets persoonID back to that staff member.
            if (HasChanges() && !SaveModel())
            {
                if (Personeelslid != null)
                    persoonID = Personeelslid.ID;
                return;
            }

            if (Personeelslid != null)
                Personeelslid.PersoneelTariefcodes.ToList().ForEach(p => p.PropertyChanged -= OnPersoneelTariefcodePropertyChanged);

            Personeelslid = DbContext.Personeel.FirstOrDefault(p => p.ID == persoonID);
            // Load pulls the rate codes into the context, so the navigation collection is filled
            // before the handlers are attached below.
            DbContext.PersoneelTariefcodes.Where(p => p.PersoonID == persoonID).OrderByDescending(p => p.Startdatum).Load();
            Personeelslid.PersoneelTariefcodes.ToList().ForEach(p => p.PropertyChanged += OnPersoneelTariefcodePropertyChanged);
        }

        private void LoadVorige()
        {
            // Moves one position back, e.g. list [5, 8, 12] with current 8 gives index 1 - 1 = 0,
            // so ID 5; the command's CanExecute keeps this off the first item.
            this.persoonID = this.persoonIDs[this.persoonIDs.IndexOf(this.persoonID) - 1];
            EditPersoneelslid();
        }

        private void LoadVolgende()
        {
            // Moves one position forward, e.g. current 8 gives index 2, so ID 12; CanExecute keeps
            // this off the last item.
            this.persoonID = this.persoonIDs[this.persoonIDs.IndexOf(this.persoonID) + 1];
            EditPersoneelslid();
        }

        private void CreatePersoneelTariefcode()
        {
            if (Personeelslid == null)
                return;

            var personeelTariefcode = new PersoneelTariefcode
            {
                Personeelslid = this.Personeelslid
            };

            // The flag is raised only for the duration of this Add and then reset.
            SelectAddedEntitiesInList = true;
            DbContext.PersoneelTariefcodes.Add(personeelTariefcode);
            SelectAddedEntitiesInList = false;

            // The new row gets the handler so that setting its Startdatum later recomputes the end
            // dates.
            personeelTariefcode.PropertyChanged += OnPersoneelTariefcodePropertyChanged;
        }

        private void DeletePersoneelTariefcode(PersoneelTariefcode personeelTariefcode)
        {
            // A null dialog result counts as cancel, just like false.
            if (!(WindowService.Current.ShowConfirmationDialog(string.Format(Teksten.DeleteConfirmation, personeelTariefcode)) ?? false))
                return;

            DbContext.PersoneelTariefcodes.Remove(personeelTariefcode);
            // End dates of the remaining rows are recomputed right after the removal.
            CalculatePersoneelTariefcodeEinddatums();
        }

        private void OnPersoneelTariefcodePropertyChanged(object sender, PropertyChangedEventArgs e)
        {
            // Only Startdatum triggers a recalculation; the Einddatum values set there do not
            // re-enter it.
            if (e.PropertyName == "Startdatum")
                CalculatePersoneelTariefcodeEinddatums();
        }

        /// <summary>
        /// After sorting by start date, each end date is the day before the next start date, and
        /// the last one stays open. Example: starts on 1 Jan and 1 Mar give an end date of 28 Feb
        /// (29 Feb in a leap year), then null. A rate code followed by one without a start date
        /// keeps an open end date.
        /// </summary>
        private void CalculatePersoneelTariefcodeEinddatums()
        {
            // Null start dates sort before any set date, so a row without a start date comes
            // first.
            var personeelTariefcodes = this.Personeelslid.PersoneelTariefcodes.OrderBy(b => b.Startdatum).ToList();
            for (int i = 0; i < personeelTariefcodes.Count; i++)
            {
                if (i == personeelTariefcodes.Count - 1)
                    personeelTariefcodes[i].Einddatum = null;
                else
                    personeelTariefcodes[i].Einddatum = personeelTariefcodes[i + 1].Startdatum.HasValue ? personeelTariefcodes[i + 1].Startdatum.Value.AddDays(-1) : (System.DateTime?)null;
            }
        }

        protected override bool CanConfirm()
        {
            // Confirm needs a loaded record, pending changes and valid input.
            return this.Personeelslid != null && HasChanges() && this.IsValid;
        }

        protected override void Confirm()
        {
            // A failed save leaves the dialog open.
            if (!SaveModel())
                return;

            base.Confirm();
        }

        public override void Cleanup()
        {
            // Guards against Cleanup running before any record was loaded.
            if (this.Personeelslid != null && this.Personeelslid.PersoneelTariefcodes != null)
                this.Personeelslid.PersoneelTariefcodes.ToList().ForEach(p => p.PropertyChanged -= OnPersoneelTariefcodePropertyChanged);

            base.Cleanup();
        }
    }
}
