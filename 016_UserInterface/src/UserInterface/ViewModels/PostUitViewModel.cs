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
    /// Outgoing post, filtered on sender, addressee, relation and the registration of the linked
    /// document. Every filter change reloads the list.
    /// </summary>
    public class PostUitViewModel : SubViewModel
    {
        private Personeelslid van;
        private Relatie voor;
        private string terAttentieVan;
        private Relatie tenBehoeveVan;
        private string jaarcode;
        private string trefwoord;
        private string referentie;
        private string folder;
        private bool isOpenstaand = true;
        private bool isAfgehandeld;
        private bool isVanEnabled = true;
        private bool isTenBehoeveVanEnabled = true;
        private List<PoststukUit> poststukken;
        private PoststukUit currentPoststuk;

        public PostUitViewModel(ViewModel parentViewModel) : base(parentViewModel)
        {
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

        public Relatie Voor
        {
            get { return voor; }
            set { voor = value; LoadData(); RaisePropertyChanged(); }
        }

        public string TerAttentieVan
        {
            get { return terAttentieVan; }
            set { terAttentieVan = value; LoadData(); RaisePropertyChanged(); }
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

        public List<PoststukUit> Poststukken
        {
            get { return poststukken; }
            private set { poststukken = value; RaisePropertyChanged(); }
        }

        public PoststukUit CurrentPoststuk
        {
            get { return currentPoststuk; }
            set { currentPoststuk = value; RaisePropertyChanged(); }
        }

        public ICommand SelectVoorCommand { get; private set; }
        public ICommand ClearVoorCommand { get; private set; }
        public ICommand MarkeerAfgehandeldCommand { get; private set; }
        public ICommand OpenDocumentCommand { get; private set; }

        protected override void CreateCommands()
        {
            SelectVoorCommand = new RelayCommand(param => SelectVoor());
            ClearVoorCommand = new RelayCommand(param => Voor = null, param => Voor != null);
            MarkeerAfgehandeldCommand = new RelayCommand(param => MarkeerAfgehandeld(param as PoststukUit), param => param is PoststukUit poststuk && !poststuk.IsAfgehandeld);
            OpenDocumentCommand = new RelayCommand(param => new ClsDocMakerGeneral().OpenBestand(((PoststukUit)param).DocumentPath), param => param is PoststukUit poststuk && poststuk.DocumentID.HasValue);
        }

        /// <summary>
        /// Nothing is loaded while inactive; Activate loads with the filters set meanwhile.
        /// </summary>
        public void LoadData()
        {
            if (!IsActive)
                return;

            var service = new PostService(parentDbContext);
            Poststukken = service.GetPostUit(Van, Voor, TerAttentieVan, TenBehoeveVan, Jaarcode, Trefwoord, Referentie, Folder, IsOpenstaand, IsAfgehandeld);
        }

        private void MarkeerAfgehandeld(PoststukUit poststuk)
        {
            var service = new PostService(parentDbContext);
            if (service.MarkeerAfgehandeld(poststuk))
            {
                LoadData();
            }
        }

        private void SelectVoor()
        {
            var dialogViewModel = new RelatieSelectViewModel();
            dialogViewModel.DialogConfirmed += (sender, e) => Voor = ((RelatieSelectViewModel)sender).CurrentRelatie;
            WindowService.Current.ShowDialog(dialogViewModel);
        }

        protected override void Activate()
        {
            LoadData();
        }
    }
}
