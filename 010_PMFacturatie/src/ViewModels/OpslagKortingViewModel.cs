using System.Collections.ObjectModel;
using System.Data.Entity;
using System.Linq;
using System.Windows.Input;
using BRANODEX;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.MVVM;
using PM_Facturatie.Resources;

namespace PM_Facturatie.ViewModels
{
    /// <summary>
    /// Master data screen of the invoice surcharge and discount settings per customer VAT type:
    /// which VAT code and revenue account a surcharge or a discount line gets.
    /// </summary>
    public class OpslagKortingViewModel : WindowViewModel
    {
        private ObservableCollection<OpslagBtwType> opslagBtwTypen;
        private ObservableCollection<KortingBtwType> kortingBtwTypen;
        private OpslagBtwType opslagBtwType;
        private KortingBtwType kortingBtwType;

        public OpslagKortingViewModel()
        {
            WindowTitle = "Opslag en korting";
            IsReadOnly = true;
        }

        public ObservableCollection<OpslagBtwType> OpslagBtwTypen
        {
            get { return opslagBtwTypen; }
            set { opslagBtwTypen = value; RaisePropertyChanged("OpslagBtwTypen"); }
        }

        public ObservableCollection<KortingBtwType> KortingBtwTypen
        {
            get { return kortingBtwTypen; }
            set { kortingBtwTypen = value; RaisePropertyChanged("KortingBtwTypen"); }
        }

        public OpslagBtwType OpslagBtwType
        {
            get { return opslagBtwType; }
            set { opslagBtwType = value; RaisePropertyChanged("OpslagBtwType"); }
        }

        public KortingBtwType KortingBtwType
        {
            get { return kortingBtwType; }
            set { kortingBtwType = value; RaisePropertyChanged("KortingBtwType"); }
        }

        public ICommand CreateOpslagCommand { get; private set; }
        public ICommand SelectOpslagCommand { get; private set; }
        public ICommand DeleteOpslagCommand { get; private set; }
        public ICommand CreateKortingCommand { get; private set; }
        public ICommand SelectKortingCommand { get; private set; }
        public ICommand DeleteKortingCommand { get; private set; }

        protected override void CreateCommands()
        {
            CreateOpslagCommand = new RelayCommand(param => EditOpslag(new OpslagBtwTypeEditViewModel()));
            SelectOpslagCommand = new RelayCommand(param => EditOpslag(new OpslagBtwTypeEditViewModel(OpslagBtwType.ID)), param => OpslagBtwType != null);
            DeleteOpslagCommand = new RelayCommand(param => Delete(OpslagBtwType, () => DbContext.OpslagBtwTypen.Remove(OpslagBtwType)), param => OpslagBtwType != null);
            CreateKortingCommand = new RelayCommand(param => EditKorting(new KortingBtwTypeEditViewModel()));
            SelectKortingCommand = new RelayCommand(param => EditKorting(new KortingBtwTypeEditViewModel(KortingBtwType.ID)), param => KortingBtwType != null);
            DeleteKortingCommand = new RelayCommand(param => Delete(KortingBtwType, () => DbContext.KortingBtwTypen.Remove(KortingBtwType)), param => KortingBtwType != null);
        }

        protected override void LoadData()
        {
            DbContext.BtwTypen.Load();
            DbContext.BtwCodes.Load();
            DbContext.Omzetrekeningen.Load();
            DbContext.OpslagBtwTypen.Load();
            DbContext.KortingBtwTypen.Load();
            OpslagBtwTypen = DbContext.OpslagBtwTypen.Local;
            KortingBtwTypen = DbContext.KortingBtwTypen.Local;

            base.LoadData();
        }

        private void EditOpslag(OpslagBtwTypeEditViewModel dialogViewModel)
        {
            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                var id = ((OpslagBtwTypeEditViewModel)sender).OpslagBtwType.ID;
                ReloadModel();
                OpslagBtwType = OpslagBtwTypen.FirstOrDefault(o => o.ID == id);
            };
            WindowService.Current.ShowDialog(dialogViewModel);
        }

        private void EditKorting(KortingBtwTypeEditViewModel dialogViewModel)
        {
            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                var id = ((KortingBtwTypeEditViewModel)sender).KortingBtwType.ID;
                ReloadModel();
                KortingBtwType = KortingBtwTypen.FirstOrDefault(k => k.ID == id);
            };
            WindowService.Current.ShowDialog(dialogViewModel);
        }

        private void Delete(object item, System.Action remove)
        {
            if (WindowService.Current.ShowConfirmationDialog(string.Format(Teksten.DeleteConfirmation, item)) != true) return;

            remove();
            DbContext.Save();

            ReloadModel();
        }
    }
}
