/*
 * Lists, read-only, the invoiced registrations per customer and entity, with their totals.
 * LoadData first builds the filter view model and subscribes to its FilterChanged event, then
 * calls LoadOmzet; each later filter change calls LoadOmzet again. LoadOmzet reads the filter
 * values and queries Facturaties. It groups the results into one RelatieView per relation and
 * entity, then sums the two grand totals from those rows.
 */
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;

using BRANODEX.Facturatie.Domain;

using PM_Facturatie.MVVM;

namespace PM_Facturatie.ViewModels
{
    public class Omzet2ViewModel : WindowViewModel
    {
        private List<RelatieView> _relaties;
        private decimal _totaalbedragRegistraties;
        private decimal _totaalbedragFacturaties;
        private FilterViewModel _filterViewModel;

        public Omzet2ViewModel() {
            WindowTitle = "Gefactureerde registraties per klant";
            this.IsReadOnly = true;
        }

        public List<RelatieView> Relaties {
            get { return this._relaties; }
            set { this.SetProperty(ref _relaties, value); }
        }

        public decimal TotaalbedragRegistraties {
            get { return this._totaalbedragRegistraties; }
            set { this.SetProperty(ref _totaalbedragRegistraties, value); }
        }

        public decimal TotaalbedragFacturaties {
            get { return this._totaalbedragFacturaties; }
            set { this.SetProperty(ref _totaalbedragFacturaties, value); }
        }

        public FilterViewModel FilterViewModel {
            get { return this._filterViewModel; }
            set { this.SetProperty(ref _filterViewModel, value); }
        }



        protected override void LoadData() {
            // The filter view model has to exist before LoadOmzet runs, because that method reads
            // every criterion from it.
            this.FilterViewModel = new FilterViewModel(this, this.DbContext, true);
            this.FilterViewModel.FilterChanged += FilterViewModel_FilterChanged;
            this.DbContext.Entiteiten.Load();
            this.LoadOmzet();
            base.LoadData();
        }

        private void LoadOmzet() {
            var startdatum = this.FilterViewModel.Startdatum;
            var einddatum = this.FilterViewModel.Einddatum;
            var jaar = this.FilterViewModel.Jaar;
            // Only invoices with a status ID above 1 count. Each other criterion is skipped when
            // its filter value is null or 0, so with no filters set every such invoicing line is
            // included. The work code group matches on either the registration's work code or its
            // article.
            var facturaties = this.DbContext.Facturaties
                                    .Where(f => f.Factuur.FactuurstatusID > 1)
                                    .Where(f => (startdatum == null) || (f.Factuur.Datum >= startdatum))
                                    .Where(f => (einddatum == null) || (f.Factuur.Datum <= einddatum))
                                    .Where(f => (this.FilterViewModel.RelatieId == 0) || (f.Factuur.Relatie.ID == this.FilterViewModel.RelatieId))
                                    .Where(f => (this.FilterViewModel.EntiteitId == 0) || (f.Factuur.EntiteitID == this.FilterViewModel.EntiteitId))
                                    .Where(f => (this.FilterViewModel.DeclarantId == 0) || (f.Factuur.Relatie.Klant.DeclarantID == this.FilterViewModel.DeclarantId))
                                    .Where(f => (this.FilterViewModel.WerkcodegroepId == 0) || (f.Dagregistratie.Werkcode.WerkcodegroepID == this.FilterViewModel.WerkcodegroepId || f.Dagregistratie.Artikel.WerkcodegroepID == this.FilterViewModel.WerkcodegroepId))
                                    .Where(f => (this.FilterViewModel.PersoneelslidId == 0) || (f.Dagregistratie.PersoonID == this.FilterViewModel.PersoneelslidId))
                                    .Where(f => (jaar == null) || (f.Dagregistratie.Jaarcode == jaar));
            // Grouping on relation and entity yields one row per pair. For example, three
            // invoicing lines of 100, 50 and 25 for the same customer and entity become one row
            // with BedragFacturaties 175, while the same customer under another entity gets a
            // separate row.
            var relatiesEntiteiten = facturaties.GroupBy(f => new { f.Factuur.RelatieID, f.Factuur.EntiteitID });
            var relaties = relatiesEntiteiten.SelectMany(g => this.DbContext.Relaties.Where(r => r.ID == g.Key.RelatieID), (g, r) => new { g, r });
            var entiteiten = relaties.SelectMany(g => this.DbContext.Entiteiten.Where(e => e.ID == g.g.Key.EntiteitID), (g, e) => new { g, e });
            // ToList runs the whole query at this point, with rows sorted by the relation's
            // Zoekcode.
            this.Relaties = entiteiten.Select(k => new RelatieView
            {
                Relatie = k.g.r
               ,Klant = k.g.r.Klant
                ,Entiteit = k.e
                ,BedragRegistraties = k.g.g.Sum(f => f.Dagregistratie.Bedrag)
                ,BedragFacturaties = k.g.g.Sum(f => f.Bedrag)
            }).OrderBy(k => k.Relatie.Zoekcode).ToList();
            // Both totals are summed in memory over the rows just loaded, so they add up exactly
            // the rows held in Relaties.
            this.TotaalbedragRegistraties = this.Relaties.Sum(k => k.BedragRegistraties);
            this.TotaalbedragFacturaties = this.Relaties.Sum(k => k.BedragFacturaties);
        }

        private void FilterViewModel_FilterChanged(object sender, EventArgs eventArgs) {
            this.LoadOmzet();
        }

        /// <summary>
        /// One result row for a relation and entity pair, carrying that pair's summed registration
        /// amounts and invoiced amounts.
        /// </summary>
        public class RelatieView
        {
            public Relatie Relatie { get; set; }
            public Klant Klant { get; set; }
            public Entiteit Entiteit { get; set; }
            public decimal BedragRegistraties { get; set; }
            public decimal BedragFacturaties { get; set; }
        }
    }
}
