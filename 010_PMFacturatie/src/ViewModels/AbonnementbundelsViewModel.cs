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
    /// Master data screen of the subscription bundles: list, create, edit and delete.
    /// </summary>
    public class AbonnementbundelsViewModel : WindowViewModel
    {
        private ObservableCollection<Abonnementbundel> bundels;
        private Abonnementbundel bundel;

        public AbonnementbundelsViewModel()
        {
            WindowTitle = "Abonnementbundels";
            IsReadOnly = true;
        }

        public ObservableCollection<Abonnementbundel> Bundels
        {
            get { return bundels; }
            set { bundels = value; RaisePropertyChanged("Bundels"); }
        }

        public Abonnementbundel Bundel
        {
            get { return bundel; }
            set { bundel = value; RaisePropertyChanged("Bundel"); }
        }

        public ICommand CreateCommand { get; private set; }
        public ICommand SelectCommand { get; private set; }
        public ICommand DeleteCommand { get; private set; }

        protected override void CreateCommands()
        {
            CreateCommand = new RelayCommand(param => Edit(new AbonnementbundelEditViewModel()));
            SelectCommand = new RelayCommand(param => Edit(new AbonnementbundelEditViewModel(Bundel.ID, Bundels.Select(b => b.ID).ToList())), param => Bundel != null);
            DeleteCommand = new RelayCommand(param => Delete(param as Abonnementbundel ?? Bundel), param => (param as Abonnementbundel ?? Bundel) != null);
        }

        protected override void LoadData()
        {
            DbContext.Abonnementbundels.Include(b => b.Items).OrderBy(b => b.Naam).Load();
            Bundels = DbContext.Abonnementbundels.Local;

            base.LoadData();
        }

        private void Edit(AbonnementbundelEditViewModel dialogViewModel)
        {
            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                var id = ((AbonnementbundelEditViewModel)sender).Bundel.ID;
                ReloadModel();
                Bundel = Bundels.FirstOrDefault(b => b.ID == id);
            };
            WindowService.Current.ShowDialog(dialogViewModel);
        }

        private void Delete(Abonnementbundel abonnementbundel)
        {
            if (WindowService.Current.ShowConfirmationDialog(string.Format(Teksten.DeleteConfirmation, abonnementbundel)) != true) return;

            abonnementbundel.Items.ToList().ForEach(item => DbContext.AbonnementbundelItems.Remove(item));
            DbContext.Abonnementbundels.Remove(abonnementbundel);
            DbContext.Save();

            LoadData();
        }
    }
}
