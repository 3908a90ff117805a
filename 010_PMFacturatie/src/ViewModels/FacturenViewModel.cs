using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Windows.Input;
using BRANODEX;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.BusinessLogic;
using PM_Facturatie.MVVM;

namespace PM_Facturatie.ViewModels
{
    /// <summary>
    /// The list of concept invoices (to check, date, finalise, print or delete) or of final
    /// invoices (to send, mark paid or credit). Opened from the invoicing screen it shows only the
    /// invoices just made there.
    /// </summary>
    public class FacturenViewModel : WindowViewModel
    {
        private readonly bool isConcept;
        private readonly int[] factuurIds;
        private List<Factuur> facturen;
        private Factuur factuur;
        private FactuurstatusFilter status;
        private string zoektekst;

        public FacturenViewModel(bool isConcept) : this(isConcept, null)
        {
        }

        public FacturenViewModel(bool isConcept, int[] factuurIds)
        {
            this.isConcept = isConcept;
            this.factuurIds = factuurIds;
            status = isConcept ? FactuurstatusFilter.Concept : FactuurstatusFilter.Definitief;
            WindowTitle = isConcept ? "Conceptfacturen" : "Facturen";
            IsReadOnly = true;
        }

        public bool IsConcept => isConcept;

        public List<FactuurstatusFilter> FactuurstatusFilters { get; } = FactuurService.GetFactuurstatusFilters(false);

        public List<Factuur> Facturen
        {
            get { return facturen; }
            set { facturen = value; RaisePropertyChanged("Facturen"); RaisePropertyChanged("IsAllesSelected"); }
        }

        public Factuur Factuur
        {
            get { return factuur; }
            set { factuur = value; RaisePropertyChanged("Factuur"); }
        }

        public FactuurstatusFilter Status
        {
            get { return status; }
            set { status = value; RaisePropertyChanged("Status"); }
        }

        public string Zoektekst
        {
            get { return zoektekst; }
            set { zoektekst = value; RaisePropertyChanged("Zoektekst"); }
        }

        public bool IsAllesSelected
        {
            get { return Facturen != null && Facturen.Count > 0 && Facturen.All(f => f.IsSelected); }
            set
            {
                Facturen?.ForEach(f => f.IsSelected = value);
                RaisePropertyChanged("IsAllesSelected");
            }
        }

        public List<Factuur> SelectedFacturen => Facturen?.Where(f => f.IsSelected).ToList() ?? new List<Factuur>();

        public ICommand SearchCommand { get; private set; }
        public ICommand SelectCommand { get; private set; }
        public ICommand FactuurdatumCommand { get; private set; }
        public ICommand DefinitiefCommand { get; private set; }
        public ICommand NietDefinitiefCommand { get; private set; }
        public ICommand VerzendCommand { get; private set; }
        public ICommand BetaaldCommand { get; private set; }
        public ICommand CrediteerCommand { get; private set; }
        public ICommand DeleteCommand { get; private set; }
        public ICommand PrintCommand { get; private set; }

        protected override void CreateCommands()
        {
            SearchCommand = new RelayCommand(param => Search());
            SelectCommand = new RelayCommand(param => Select(param as Factuur ?? Factuur), param => (param as Factuur ?? Factuur) != null);
            FactuurdatumCommand = new RelayCommand(param => Verwerk(service => service.EditFactuurdatum(SelectedFacturen)), param => SelectedFacturen.Any());
            DefinitiefCommand = new RelayCommand(param => Verwerk(service => service.MaakDefinitief(SelectedFacturen)), param => SelectedFacturen.Any());
            NietDefinitiefCommand = new RelayCommand(param => Verwerk(service => service.MaakNietDefinitief(SelectedFacturen)), param => SelectedFacturen.Any());
            VerzendCommand = new RelayCommand(param => Verwerk(service => service.Verzend(SelectedFacturen)), param => SelectedFacturen.Any());
            BetaaldCommand = new RelayCommand(param => Verwerk(service => service.MarkeerBetaald(SelectedFacturen)), param => SelectedFacturen.Any());
            CrediteerCommand = new RelayCommand(param => Verwerk(service => service.Crediteer(SelectedFacturen)), param => SelectedFacturen.Any());
            DeleteCommand = new RelayCommand(param => Verwerk(service => service.Delete(SelectedFacturen)), param => SelectedFacturen.Any());
            PrintCommand = new RelayCommand(param => WindowService.Current.ShowDialog(new FacturenPrintViewModel(SelectedFacturen, DbContext)), param => SelectedFacturen.Any());
            DefaultCommand = SearchCommand;
        }

        protected override void LoadData()
        {
            DbContext.Entiteiten.Load();
            Search();
            base.LoadData();
        }

        private void Search()
        {
            IQueryable<Factuur> query = DbContext.Facturen.Include(f => f.Relatie);
            if (factuurIds != null)
            {
                var ids = factuurIds;
                query = query.Where(f => ids.Contains(f.ID));
            }
            else
            {
                query = query.WhereFilter(Status);
            }
            if (!string.IsNullOrWhiteSpace(Zoektekst))
            {
                var tekst = Zoektekst.Trim();
                query = query.Where(f => f.Referentie.Contains(tekst) || f.Relatie.Naam.Contains(tekst) || f.Relatie.Zoekcode.Contains(tekst));
            }
            Facturen = query.OrderByDescending(f => f.Datum).ThenBy(f => f.Relatie.Zoekcode).ToList();
        }

        private void Select(Factuur selected)
        {
            WindowService.Current.GoTo(new FactuurEditViewModel(selected.ID, Facturen.Select(f => f.ID).ToList()));
        }

        private void Verwerk(Action<FactuurverwerkingService> action)
        {
            action(new FactuurverwerkingService(DbContext));
            Search();
        }
    }
}
