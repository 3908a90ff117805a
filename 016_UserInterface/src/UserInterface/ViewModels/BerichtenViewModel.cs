using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Windows.Input;
using BRANODEX;
using BRANODEX.Domain;
using UserInterface.MVVM;

namespace UserInterface.ViewModels
{
    /// <summary>
    /// Staff messages, filtered on addressee (also as copy), sender and relation, open or handled.
    /// Every filter change reloads the list; new, changed, answered and forwarded messages are
    /// edited in BerichtEditViewModel.
    /// </summary>
    public class BerichtenViewModel : SubViewModel
    {
        private Personeelslid voor;
        private Personeelslid van;
        private Relatie relatie;
        private bool isOpenstaand = true;
        private bool isAfgehandeld;
        private bool isVoorEnabled = true;
        private bool isVanEnabled = true;
        private bool isRelatieEnabled = true;
        private List<Bericht> berichten;
        private Bericht currentBericht;

        public BerichtenViewModel(ViewModel parentViewModel) : base(parentViewModel)
        {
        }

        public Personeelslid Voor
        {
            get { return voor; }
            set { voor = value; LoadData(); RaisePropertyChanged(); }
        }

        public bool IsVoorEnabled
        {
            get { return isVoorEnabled; }
            set { isVoorEnabled = value; RaisePropertyChanged(); }
        }

        public Personeelslid Van
        {
            get { return van; }
            set { van = value; LoadData(); RaisePropertyChanged(); }
        }

        public bool IsVanEnabled
        {
            get { return isVanEnabled; }
            set { isVanEnabled = value; RaisePropertyChanged(); }
        }

        public Relatie Relatie
        {
            get { return relatie; }
            set { relatie = value; LoadData(); RaisePropertyChanged(); }
        }

        public bool IsRelatieEnabled
        {
            get { return isRelatieEnabled; }
            set { isRelatieEnabled = value; RaisePropertyChanged(); }
        }

        public bool IsOpenstaand
        {
            get { return isOpenstaand; }
            set { isOpenstaand = value; LoadData(); RaisePropertyChanged(); }
        }

        public bool IsAfgehandeld
        {
            get { return isAfgehandeld; }
            set { isAfgehandeld = value; LoadData(); RaisePropertyChanged(); }
        }

        public List<Bericht> Berichten
        {
            get { return berichten; }
            private set { berichten = value; RaisePropertyChanged(); }
        }

        public Bericht CurrentBericht
        {
            get { return currentBericht; }
            set { currentBericht = value; RaisePropertyChanged(); }
        }

        public ICommand NieuwCommand { get; private set; }
        public ICommand WijzigenCommand { get; private set; }
        public ICommand BeantwoordenCommand { get; private set; }
        public ICommand DoorsturenCommand { get; private set; }
        public ICommand SelectRelatieCommand { get; private set; }
        public ICommand ClearRelatieCommand { get; private set; }

        protected override void CreateCommands()
        {
            NieuwCommand = new RelayCommand(param => Edit(new BerichtEditViewModel(!IsRelatieEnabled)));
            WijzigenCommand = new RelayCommand(param => Edit(new BerichtEditViewModel(((Bericht)param).ID, BerichtCommandID.Wijzigen)), param => param is Bericht);
            BeantwoordenCommand = new RelayCommand(param => Edit(new BerichtEditViewModel(((Bericht)param).ID, BerichtCommandID.Beantwoorden)), param => param is Bericht);
            DoorsturenCommand = new RelayCommand(param => Edit(new BerichtEditViewModel(((Bericht)param).ID, BerichtCommandID.Doorsturen)), param => param is Bericht);
            SelectRelatieCommand = new RelayCommand(param => SelectRelatie());
            ClearRelatieCommand = new RelayCommand(param => Relatie = null, param => Relatie != null);
        }

        /// <summary>
        /// Nothing is loaded while inactive; Activate loads with the filters set meanwhile. With
        /// both IsOpenstaand and IsAfgehandeld off the list is empty.
        /// </summary>
        public void LoadData()
        {
            if (!IsActive)
                return;

            var voorID = Voor?.ID;
            var vanID = Van?.ID;
            var relatieID = Relatie?.ID;
            Berichten = parentDbContext.Berichten
                .Where(b => voorID == null || b.VoorID == voorID || b.CC1ID == voorID || b.CC2ID == voorID)
                .Where(b => vanID == null || b.VanID == vanID)
                .Where(b => relatieID == null || b.RelatieID == relatieID)
                .Where(b => (isOpenstaand && !b.IsAfgehandeld) || (isAfgehandeld && b.IsAfgehandeld))
                .Include(b => b.Van)
                .Include(b => b.Voor)
                .Include(b => b.Relatie)
                .Include(b => b.Onderwerp)
                .Include(b => b.Prioriteit)
                .OrderByDescending(b => b.Datum)
                .ToList();
        }

        /// <summary>
        /// After the dialog closes the list is read again, so saved changes show.
        /// </summary>
        private void Edit(BerichtEditViewModel dialogViewModel)
        {
            WindowService.Current.ShowDialog(dialogViewModel);
            LoadData();
        }

        private void SelectRelatie()
        {
            var dialogViewModel = new RelatieSelectViewModel();
            dialogViewModel.DialogConfirmed += (sender, e) => Relatie = ((RelatieSelectViewModel)sender).CurrentRelatie;
            WindowService.Current.ShowDialog(dialogViewModel);
        }

        protected override void Activate()
        {
            LoadData();
        }
    }
}
