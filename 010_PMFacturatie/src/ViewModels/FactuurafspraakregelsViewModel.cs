using System.Collections.ObjectModel;
using System.Data.Entity;
using System.Linq;
using System.Windows.Input;
using BRANODEX;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.MVVM;

namespace PM_Facturatie.ViewModels
{
    /// <summary>
    /// The lines (work codes and articles with their amounts) of one invoice agreement, edited in
    /// place and saved with OK or Apply.
    /// </summary>
    public class FactuurafspraakregelsViewModel : WindowViewModel
    {
        private readonly int afspraakId;
        private Factuurafspraak afspraak;
        private ObservableCollection<Factuurafspraakregel> regels;

        public FactuurafspraakregelsViewModel(int afspraakId)
        {
            this.afspraakId = afspraakId;
            WindowTitle = "Afspraakregels";
        }

        public Factuurafspraak Afspraak
        {
            get { return afspraak; }
            set { afspraak = value; RaisePropertyChanged(nameof(Afspraak)); }
        }

        public ObservableCollection<Factuurafspraakregel> Regels
        {
            get { return regels; }
            set { regels = value; RaisePropertyChanged(nameof(Regels)); }
        }

        public ICommand AddWerkcodeCommand { get; private set; }
        public ICommand AddArtikelCommand { get; private set; }
        public ICommand DeleteCommand { get; private set; }

        protected override void CreateCommands()
        {
            AddWerkcodeCommand = new RelayCommand(param => DbContext.Factuurafspraakregels.Add(new Factuurafspraakregel { AfspraakID = afspraakId, IsArtikel = false }));
            AddArtikelCommand = new RelayCommand(param => DbContext.Factuurafspraakregels.Add(new Factuurafspraakregel { AfspraakID = afspraakId, IsArtikel = true }));
            DeleteCommand = new RelayCommand(param => DbContext.Factuurafspraakregels.Remove((Factuurafspraakregel)param), param => param is Factuurafspraakregel);
        }

        protected override void LoadReadOnlyData()
        {
            DbContext.Werkcodes.Load();
            DbContext.Artikelen.Load();
            DbContext.Personeel.Load();
        }

        protected override void LoadData()
        {
            Afspraak = DbContext.Factuurafspraken.Include(a => a.Relatie).FirstOrDefault(a => a.ID == afspraakId);
            WindowSubTitle = Afspraak?.ToString();
            DbContext.Factuurafspraakregels.Where(r => r.AfspraakID == afspraakId).Load();
            Regels = DbContext.Factuurafspraakregels.Local;

            base.LoadData();
        }
    }
}
