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
    /// The rate agreements of one relation, or of one rate group: hourly rates per work code,
    /// rates per staff member and article prices. Rows are edited in place and saved with the
    /// screen's OK or Apply.
    /// </summary>
    public class TariefafspraakViewModel : WindowViewModel
    {
        private readonly int id;
        private readonly bool isTariefgroep;
        private ObservableCollection<KlantWerkcodetarief> werkcodetarieven;
        private ObservableCollection<KlantPersoneelstarief> personeelstarieven;
        private ObservableCollection<KlantArtikelprijs> artikelprijzen;

        public TariefafspraakViewModel(int id, bool isTariefgroep)
        {
            this.id = id;
            this.isTariefgroep = isTariefgroep;
            WindowTitle = "Tariefafspraken";
        }

        public bool IsTariefgroep => isTariefgroep;

        public ObservableCollection<KlantWerkcodetarief> Werkcodetarieven
        {
            get { return werkcodetarieven; }
            set { werkcodetarieven = value; RaisePropertyChanged(nameof(Werkcodetarieven)); }
        }

        public ObservableCollection<KlantPersoneelstarief> Personeelstarieven
        {
            get { return personeelstarieven; }
            set { personeelstarieven = value; RaisePropertyChanged(nameof(Personeelstarieven)); }
        }

        public ObservableCollection<KlantArtikelprijs> Artikelprijzen
        {
            get { return artikelprijzen; }
            set { artikelprijzen = value; RaisePropertyChanged(nameof(Artikelprijzen)); }
        }

        public ICommand AddWerkcodetariefCommand { get; private set; }
        public ICommand AddPersoneelstariefCommand { get; private set; }
        public ICommand AddArtikelprijsCommand { get; private set; }
        public ICommand DeleteCommand { get; private set; }

        protected override void CreateCommands()
        {
            AddWerkcodetariefCommand = new RelayCommand(param => DbContext.KlantWerkcodetarieven.Add(new KlantWerkcodetarief { RelatieID = RelatieID, TariefgroepID = TariefgroepID }));
            AddPersoneelstariefCommand = new RelayCommand(param => DbContext.KlantPersoneelstarieven.Add(new KlantPersoneelstarief { RelatieID = RelatieID, TariefgroepID = TariefgroepID }));
            AddArtikelprijsCommand = new RelayCommand(param => DbContext.KlantArtikelprijzen.Add(new KlantArtikelprijs { RelatieID = RelatieID, TariefgroepID = TariefgroepID }));
            DeleteCommand = new RelayCommand(param => Delete(param), param => param != null);
        }

        private int? RelatieID => isTariefgroep ? (int?)null : id;
        private int? TariefgroepID => isTariefgroep ? id : (int?)null;

        protected override void LoadReadOnlyData()
        {
            DbContext.Werkcodes.Load();
            DbContext.Artikelen.Load();
            DbContext.Personeel.Load();
            DbContext.Tariefcodes.Load();
            if (isTariefgroep)
            {
                WindowSubTitle = DbContext.KlantTariefgroepen.Where(t => t.ID == id).Select(t => t.Naam).FirstOrDefault();
            }
            else
            {
                WindowSubTitle = DbContext.Relaties.Where(r => r.ID == id).Select(r => r.Naam).FirstOrDefault();
            }
        }

        protected override void LoadData()
        {
            if (isTariefgroep)
            {
                DbContext.KlantWerkcodetarieven.Where(t => t.TariefgroepID == id).Load();
                DbContext.KlantPersoneelstarieven.Where(t => t.TariefgroepID == id).Load();
                DbContext.KlantArtikelprijzen.Where(t => t.TariefgroepID == id).Load();
            }
            else
            {
                DbContext.KlantWerkcodetarieven.Where(t => t.RelatieID == id).Load();
                DbContext.KlantPersoneelstarieven.Where(t => t.RelatieID == id).Load();
                DbContext.KlantArtikelprijzen.Where(t => t.RelatieID == id).Load();
            }
            Werkcodetarieven = DbContext.KlantWerkcodetarieven.Local;
            Personeelstarieven = DbContext.KlantPersoneelstarieven.Local;
            Artikelprijzen = DbContext.KlantArtikelprijzen.Local;

            base.LoadData();
        }

        private void Delete(object tarief)
        {
            switch (tarief)
            {
                case KlantWerkcodetarief werkcodetarief: DbContext.KlantWerkcodetarieven.Remove(werkcodetarief); break;
                case KlantPersoneelstarief personeelstarief: DbContext.KlantPersoneelstarieven.Remove(personeelstarief); break;
                case KlantArtikelprijs artikelprijs: DbContext.KlantArtikelprijzen.Remove(artikelprijs); break;
            }
        }
    }
}
