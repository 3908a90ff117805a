using System.IO;
using System.Linq;
using System.Windows.Input;
using BRANODEX;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.BusinessLogic;
using PM_Facturatie.MVVM;

namespace PM_Facturatie.ViewModels
{
    /// <summary>
    /// The files that go with the e-mail of one invoice. They are kept in the invoice's folder of
    /// the invoice archive; OK copies added files there and deletes removed ones.
    /// </summary>
    public class FactuurEmailbijlagenViewModel : DialogViewModel
    {
        private readonly Factuur factuur;
        private FactuurEmailbijlage currentBijlage;

        public FactuurEmailbijlagenViewModel(Factuur factuur)
        {
            this.factuur = factuur;
            WindowTitle = "E-mailbijlagen";
            WindowSubTitle = factuur?.ToString();
            IsReadOnly = true;
            InitialWidth = 600;
            InitialHeight = 400;
        }

        public FactuurEmailbijlageCollection Emailbijlagen => factuur.Emailbijlagen;

        public FactuurEmailbijlage CurrentBijlage
        {
            get { return currentBijlage; }
            set { currentBijlage = value; RaisePropertyChanged(nameof(CurrentBijlage)); }
        }

        public ICommand AddCommand { get; private set; }
        public ICommand RemoveCommand { get; private set; }

        protected override void CreateCommands()
        {
            AddCommand = new RelayCommand(param => Add());
            RemoveCommand = new RelayCommand(param => Remove(param as FactuurEmailbijlage ?? CurrentBijlage), param => (param as FactuurEmailbijlage ?? CurrentBijlage) != null);
        }

        protected override void LoadData()
        {
            FactuurdossierFileService.Create().LoadEmailbijlagen(factuur);
            RaisePropertyChanged(nameof(Emailbijlagen));
            base.LoadData();
        }

        private void Add()
        {
            var result = WindowService.Current.ShowOpenFileDialog("Bijlage toevoegen", "Alle bestanden (*.*)|*.*");
            if (result == null) return;

            var fileName = Path.GetFileName(result.FileName);
            if (Emailbijlagen.Any(bijlage => string.Equals(bijlage.FileName, fileName, System.StringComparison.OrdinalIgnoreCase)))
            {
                WindowService.Current.ShowMessageDialog(string.Format("Er is al een bijlage met de naam '{0}'.", fileName));
                return;
            }
            Emailbijlagen.Add(new FactuurEmailbijlage { FileName = fileName, SourceFilePath = result.FileName, IsAdded = true });
        }

        private void Remove(FactuurEmailbijlage bijlage)
        {
            Emailbijlagen.Remove(bijlage);
        }

        protected override bool CanConfirm()
        {
            return Emailbijlagen != null && Emailbijlagen.HasChanges;
        }

        protected override void Confirm()
        {
            FactuurdossierFileService.Create().UpdateEmailbijlagen(factuur);
            base.Confirm();
        }
    }
}
