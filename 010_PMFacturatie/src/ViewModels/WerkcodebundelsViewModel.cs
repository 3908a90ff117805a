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
    /// Master data screen of the work code bundles: list, create, edit and delete.
    /// </summary>
    public class WerkcodebundelsViewModel : WindowViewModel
    {
        private ObservableCollection<Werkcodebundel> bundels;
        private Werkcodebundel bundel;

        public WerkcodebundelsViewModel()
        {
            WindowTitle = "Werkcodebundels";
            IsReadOnly = true;
        }

        public ObservableCollection<Werkcodebundel> Bundels
        {
            get { return bundels; }
            set { bundels = value; RaisePropertyChanged("Bundels"); }
        }

        public Werkcodebundel Bundel
        {
            get { return bundel; }
            set { bundel = value; RaisePropertyChanged("Bundel"); }
        }

        public ICommand CreateCommand { get; private set; }
        public ICommand SelectCommand { get; private set; }
        public ICommand DeleteCommand { get; private set; }

        protected override void CreateCommands()
        {
            CreateCommand = new RelayCommand(param => Edit(new WerkcodebundelEditViewModel()));
            SelectCommand = new RelayCommand(param => Edit(new WerkcodebundelEditViewModel(Bundel.ID, Bundels.Select(b => b.ID).ToList())), param => Bundel != null);
            DeleteCommand = new RelayCommand(param => Delete(param as Werkcodebundel ?? Bundel), param => (param as Werkcodebundel ?? Bundel) != null);
        }

        protected override void LoadData()
        {
            DbContext.Werkcodebundels.Include(b => b.Items).OrderBy(b => b.Naam).Load();
            Bundels = DbContext.Werkcodebundels.Local;

            base.LoadData();
        }

        private void Edit(WerkcodebundelEditViewModel dialogViewModel)
        {
            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                var id = ((WerkcodebundelEditViewModel)sender).Bundel.ID;
                ReloadModel();
                Bundel = Bundels.FirstOrDefault(b => b.ID == id);
            };
            WindowService.Current.ShowDialog(dialogViewModel);
        }

        private void Delete(Werkcodebundel werkcodebundel)
        {
            if (WindowService.Current.ShowConfirmationDialog(string.Format(Teksten.DeleteConfirmation, werkcodebundel)) != true) return;

            werkcodebundel.Items.ToList().ForEach(item => DbContext.WerkcodebundelItems.Remove(item));
            DbContext.Werkcodebundels.Remove(werkcodebundel);
            DbContext.Save();

            LoadData();
        }
    }
}
