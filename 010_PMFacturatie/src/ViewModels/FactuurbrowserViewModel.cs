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
    /// The invoice history ("-f factuurbrowser -r relatie -e entiteit"): the final invoices of one
    /// relation, optionally of one entity, newest first. An invoice opens in the invoice viewer,
    /// an old (classic) invoice through the classic record service.
    /// </summary>
    public class FactuurbrowserViewModel : WindowViewModel
    {
        private readonly int relatieId;
        private readonly int entiteitId;
        private List<Factuur> facturen;
        private Factuur factuur;
        private FactuurstatusFilter status = FactuurstatusFilter.Definitief;

        public FactuurbrowserViewModel(int relatieId, int entiteitId)
        {
            this.relatieId = relatieId;
            this.entiteitId = entiteitId;
            WindowTitle = "Factuurhistorie";
            IsReadOnly = true;
        }

        public List<FactuurstatusFilter> FactuurstatusFilters { get; } = FactuurService.GetFactuurstatusFilters(false);

        public List<Factuur> Facturen
        {
            get { return facturen; }
            set { facturen = value; RaisePropertyChanged(nameof(Facturen)); }
        }

        public Factuur Factuur
        {
            get { return factuur; }
            set { factuur = value; RaisePropertyChanged(nameof(Factuur)); }
        }

        public FactuurstatusFilter Status
        {
            get { return status; }
            set { status = value; RaisePropertyChanged(nameof(Status)); Search(); }
        }

        public ICommand ViewCommand { get; private set; }

        protected override void CreateCommands()
        {
            ViewCommand = new RelayCommand(param => View(param as Factuur ?? Factuur), param => (param as Factuur ?? Factuur) != null);
            DefaultCommand = ViewCommand;
        }

        protected override void LoadData()
        {
            var relatie = DbContext.Relaties.FirstOrDefault(r => r.ID == relatieId);
            WindowSubTitle = relatie?.ToString();
            Search();
            base.LoadData();
        }

        /// <summary>
        /// Relation 0 means no relation was given: then the invoices of all relations are shown.
        /// </summary>
        private void Search()
        {
            if (DbContext == null) return;

            IQueryable<Factuur> query = DbContext.Facturen.Include(f => f.Relatie).Include(f => f.Entiteit).WhereFilter(Status);
            if (relatieId > 0)
                query = query.Where(f => f.RelatieID == relatieId);
            if (entiteitId > 0)
                query = query.Where(f => f.EntiteitID == entiteitId);
            Facturen = query.OrderByDescending(f => f.Datum).ToList();
        }

        private void View(Factuur selected)
        {
            if (selected.IsClassicFactuur)
            {
                new ClassicRecordService(DbContext).OpenFactuur(selected);
                return;
            }
            WindowService.Current.ShowDialog(new FactuurViewModel(DbContext, selected, Facturen.Where(f => !f.IsClassicFactuur).ToList()));
        }
    }
}
