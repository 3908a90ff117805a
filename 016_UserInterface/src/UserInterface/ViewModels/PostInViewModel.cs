using System.Collections.Generic;
using System.Windows.Input;
using BRANODEX;
using BRANODEX.Domain;
using BRANODEX.File.DocMaker;
using BusinessLogic;
using UserInterface.MVVM;

namespace UserInterface.ViewModels
{
    /// <summary>
    /// Incoming post, filtered on addressee, sender, relation and the registration of the linked
    /// document. Every filter change reloads the list.
    /// </summary>
    public class PostInViewModel : SubViewModel
    {
        private Personeelslid voor;
        private Relatie van;
        private Relatie tenBehoeveVan;
        private string jaarcode;
        private string trefwoord;
        private string referentie;
        private string folder;
        private bool isOpenstaand = true;
        private bool isAfgehandeld;
        private bool isVoorEnabled = true;
        private bool isTenBehoeveVanEnabled = true;
        private List<PoststukIn> poststukken;
        private PoststukIn currentPoststuk;

        public PostInViewModel(ViewModel parentViewModel) : base(parentViewModel)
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

        public Relatie Van
        {
            get { return van; }
            set { van = value; LoadData(); RaisePropertyChanged(); }
        }

        public Relatie TenBehoeveVan
        {
            get { return tenBehoeveVan; }
            set { tenBehoeveVan = value; LoadData(); RaisePropertyChanged(); }
        }

        public bool IsTenBehoeveVanEnabled
        {
            get { return isTenBehoeveVanEnabled; }
            set { isTenBehoeveVanEnabled = value; RaisePropertyChanged(); }
        }

        public string Jaarcode
        {
            get { return jaarcode; }
            set { jaarcode = value; LoadData(); RaisePropertyChanged(); }
        }

        public string Trefwoord
        {
            get { return trefwoord; }
            set { trefwoord = value; LoadData(); RaisePropertyChanged(); }
        }

        public string Referentie
        {
            get { return referentie; }
            set { referentie = value; LoadData(); RaisePropertyChanged(); }
        }

        public string Folder
        {
            get { return folder; }
            set { folder = value; LoadData(); RaisePropertyChanged(); }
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

        public List<PoststukIn> Poststukken
        {
            get { return poststukken; }
            private set { poststukken = value; RaisePropertyChanged(); }
        }

        public PoststukIn CurrentPoststuk
        {
            get { return currentPoststuk; }
            set { currentPoststuk = value; RaisePropertyChanged(); }
        }

        public ICommand SelectVanCommand { get; private set; }
        public ICommand ClearVanCommand { get; private set; }
        public ICommand MarkeerAfgehandeldCommand { get; private set; }
        public ICommand OpenDocumentCommand { get; private set; }

        protected override void CreateCommands()
        {
            SelectVanCommand = new RelayCommand(param => SelectVan());
            ClearVanCommand = new RelayCommand(param => Van = null, param => Van != null);
            MarkeerAfgehandeldCommand = new RelayCommand(param => MarkeerAfgehandeld(param as PoststukIn), param => param is PoststukIn poststuk && !poststuk.IsAfgehandeld);
            OpenDocumentCommand = new RelayCommand(param => new ClsDocMakerGeneral().OpenBestand(((PoststukIn)param).DocumentPath), param => param is PoststukIn poststuk && poststuk.DocumentID.HasValue);
        }

        /// <summary>
        /// Nothing is loaded while inactive; Activate loads with the filters set meanwhile.
        /// </summary>
        public void LoadData()
        {
            if (!IsActive)
                return;

            var service = new PostService(parentDbContext);
            Poststukken = service.GetPostIn(Voor, Van, TenBehoeveVan, Jaarcode, Trefwoord, Referentie, Folder, IsOpenstaand, IsAfgehandeld);
        }

        private void MarkeerAfgehandeld(PoststukIn poststuk)
        {
            var service = new PostService(parentDbContext);
            if (service.MarkeerAfgehandeld(poststuk))
            {
                LoadData();
            }
        }

        private void SelectVan()
        {
            var dialogViewModel = new RelatieSelectViewModel();
            dialogViewModel.DialogConfirmed += (sender, e) => Van = ((RelatieSelectViewModel)sender).CurrentRelatie;
            WindowService.Current.ShowDialog(dialogViewModel);
        }

        protected override void Activate()
        {
            LoadData();
        }
    }
}
