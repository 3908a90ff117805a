using System;
using System.Linq;
using System.Windows.Input;
using BRANODEX;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.ViewModels;

namespace PM_Facturatie.MVVM
{
    /// <summary>
    /// The filter panel shared by the search screens (period, year range, relation, entity, staff
    /// member, department, work code and article ranges, work-code group, declarant). Each change
    /// raises FilterChanged; the ID properties give 0 or null when a filter is not set.
    /// </summary>
    public class FilterViewModel : ObservableObject
    {
        private readonly ViewModel _parentViewModel;
        private readonly Entities _dbContext;
        private readonly bool _skipIndirecteWerkcodes;

        private DateTime? _startdatum;
        private DateTime? _einddatum;
        private int? _jaar;
        private int? _eindjaar;
        private Relatie _relatie;
        private bool? _isParticulier;
        private Entiteit _entiteit;
        private Personeelslid _personeelslid;
        private Afdeling _afdeling;
        private Werkcode _werkcode;
        private Werkcode _eindWerkcode;
        private Artikel _artikel;
        private Artikel _eindArtikel;
        private Werkcodegroep _werkcodegroep;
        private Personeelslid _declarant;
        private bool? _isAfspraakfactuur;

        public event EventHandler FilterChanged;

        public FilterViewModel(ViewModel parentViewModel, Entities dbContext, bool skipIndirecteWerkcodes)
        {
            _parentViewModel = parentViewModel;
            _dbContext = dbContext;
            _skipIndirecteWerkcodes = skipIndirecteWerkcodes;
            PropertyChanged += (sender, e) => FilterChanged?.Invoke(this, EventArgs.Empty);
            CreateCommands();
        }

        public DateTime? Startdatum { get => _startdatum; set => SetProperty(ref _startdatum, value); }
        public DateTime? Einddatum { get => _einddatum; set => SetProperty(ref _einddatum, value); }
        public int? Jaar { get => _jaar; set => SetProperty(ref _jaar, value); }
        public int? Eindjaar { get => _eindjaar; set => SetProperty(ref _eindjaar, value); }
        public Relatie Relatie { get => _relatie; set => SetProperty(ref _relatie, value); }
        public bool? IsParticulier { get => _isParticulier; set => SetProperty(ref _isParticulier, value); }
        public Entiteit Entiteit { get => _entiteit; set => SetProperty(ref _entiteit, value); }
        public Personeelslid Personeelslid { get => _personeelslid; set => SetProperty(ref _personeelslid, value); }
        public Afdeling Afdeling { get => _afdeling; set => SetProperty(ref _afdeling, value); }
        public Werkcode Werkcode { get => _werkcode; set => SetProperty(ref _werkcode, value); }
        public Werkcode EindWerkcode { get => _eindWerkcode; set => SetProperty(ref _eindWerkcode, value); }
        public Artikel Artikel { get => _artikel; set => SetProperty(ref _artikel, value); }
        public Artikel EindArtikel { get => _eindArtikel; set => SetProperty(ref _eindArtikel, value); }
        public Werkcodegroep Werkcodegroep { get => _werkcodegroep; set => SetProperty(ref _werkcodegroep, value); }
        public Personeelslid Declarant { get => _declarant; set => SetProperty(ref _declarant, value); }
        public bool? IsAfspraakfactuur { get => _isAfspraakfactuur; set => SetProperty(ref _isAfspraakfactuur, value); }

        public int RelatieId => Relatie?.ID ?? 0;
        public int EntiteitId => Entiteit?.ID ?? 0;
        public int PersoneelslidId => Personeelslid?.ID ?? 0;
        public int AfdelingId => Afdeling?.ID ?? 0;
        public string WerkcodeId => Werkcode?.ID;
        public string EindWerkcodeId => EindWerkcode?.ID;
        public string ArtikelCode => Artikel?.Code;
        public string EindArtikelCode => EindArtikel?.Code;
        public int WerkcodegroepId => Werkcodegroep?.ID ?? 0;
        public int DeclarantId => Declarant?.ID ?? 0;

        public ICommand SelectRelatieCommand { get; private set; }
        public ICommand SelectEntiteitCommand { get; private set; }
        public ICommand SelectPersoneelslidCommand { get; private set; }
        public ICommand SelectAfdelingCommand { get; private set; }
        public ICommand SelectWerkcodeCommand { get; private set; }
        public ICommand SelectEindWerkcodeCommand { get; private set; }
        public ICommand SelectArtikelCommand { get; private set; }
        public ICommand SelectEindArtikelCommand { get; private set; }
        public ICommand SelectWerkcodegroepCommand { get; private set; }
        public ICommand SelectDeclarantCommand { get; private set; }

        private void CreateCommands()
        {
            SelectRelatieCommand = new RelayCommand(param =>
                Select(new RelatieSelectViewModel(_dbContext.Relaties.OrderBy(r => r.Zoekcode).ToList()), vm => Relatie = vm.CurrentRelatie));
            SelectEntiteitCommand = new RelayCommand(param => Select(new EntiteitSelectViewModel(), vm => Entiteit = vm.CurrentEntiteit));
            SelectPersoneelslidCommand = new RelayCommand(param => Select(new PersoneelslidSelectViewModel(), vm => Personeelslid = vm.CurrentPersoneelslid));
            SelectAfdelingCommand = new RelayCommand(param => Select(new AfdelingSelectViewModel(), vm => Afdeling = vm.CurrentAfdeling));
            SelectWerkcodeCommand = new RelayCommand(param => Select(new WerkcodeSelectViewModel(_skipIndirecteWerkcodes), vm => Werkcode = vm.CurrentWerkcode));
            SelectEindWerkcodeCommand = new RelayCommand(param => Select(new WerkcodeSelectViewModel(_skipIndirecteWerkcodes), vm => EindWerkcode = vm.CurrentWerkcode));
            SelectArtikelCommand = new RelayCommand(param => Select(new ArtikelSelectViewModel(), vm => Artikel = vm.CurrentArtikel));
            SelectEindArtikelCommand = new RelayCommand(param => Select(new ArtikelSelectViewModel(), vm => EindArtikel = vm.CurrentArtikel));
            SelectWerkcodegroepCommand = new RelayCommand(param => Select(new WerkcodegroepSelectViewModel(), vm => Werkcodegroep = vm.CurrentWerkcodegroep));
            SelectDeclarantCommand = new RelayCommand(param => Select(new PersoneelslidSelectViewModel(PersoneelslidType.Declarant), vm => Declarant = vm.CurrentPersoneelslid));
        }

        private void Select<T>(T dialogViewModel, Action<T> apply) where T : DialogViewModel
        {
            dialogViewModel.DialogConfirmed += (sender, e) => apply((T)sender);
            WindowService.Current.ShowDialog(dialogViewModel);
        }
    }
}
