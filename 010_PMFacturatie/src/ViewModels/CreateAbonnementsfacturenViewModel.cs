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
    /// The pre-concept periodic invoices of the subscriptions up to an invoice date; the chosen
    /// ones are turned into concept invoices by FactuurverwerkingService.
    /// </summary>
    public class CreateAbonnementsfacturenViewModel : WindowViewModel
    {
        private List<Factuur> facturen;
        private DateTime factuurdatumTot = DateTime.Today;

        public CreateAbonnementsfacturenViewModel()
        {
            WindowTitle = "Abonnementsfacturen aanmaken";
            IsReadOnly = true;
        }

        public List<Factuur> Facturen
        {
            get { return facturen; }
            set { facturen = value; RaisePropertyChanged("Facturen"); }
        }

        public DateTime FactuurdatumTot
        {
            get { return factuurdatumTot; }
            set { factuurdatumTot = value; RaisePropertyChanged("FactuurdatumTot"); }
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

        public ICommand SearchCommand { get; private set; }
        public ICommand CreateConceptenCommand { get; private set; }

        protected override void CreateCommands()
        {
            SearchCommand = new RelayCommand(param => Search());
            CreateConceptenCommand = new RelayCommand(param => CreateConcepten(), param => Facturen != null && Facturen.Any(f => f.IsSelected));
            DefaultCommand = SearchCommand;
        }

        protected override void LoadData()
        {
            Search();
            base.LoadData();
        }

        private void Search()
        {
            var preConcept = (int)Factuurstatus.PreConcept;
            var tot = FactuurdatumTot;
            Facturen = DbContext.Facturen
                .Include(f => f.Relatie)
                .Include(f => f.Afspraak)
                .Where(f => f.FactuurstatusID == preConcept && f.AbonnementFactuurtypeID != null && f.Datum <= tot)
                .OrderBy(f => f.Datum)
                .ToList();
        }

        private void CreateConcepten()
        {
            var service = new FactuurverwerkingService(DbContext);
            if (service.CreateAbonnementConcepten(Facturen.Where(f => f.IsSelected).ToList()))
            {
                Search();
            }
        }
    }
}
