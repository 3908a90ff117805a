/*
 * Maps each currency flagged IsOnbekend to one that is not flagged, rewrites the currency codes in
 * the customer, bank and bb_currency tables, and then deletes the flagged currencies. LoadData
 * splits the ValutaService results into targets and mappings, CanConfirm requires a target for
 * every mapping, and Confirm runs the SQL statements in a fixed order.
 */
using System.Collections.Generic;
using System.Linq;
using BusinessLogic;
using BRANODEX.Domain;
using UserInterface.MVVM;

namespace UserInterface.ViewModels
{
    public class ValutaConversieViewModel : DialogViewModel
    {
        private List<ValutaOmschrijving> isoValutas;
        public List<ValutaOmschrijving> IsoValutas
        {
            get
            {
                return isoValutas;
            }
            set
            {
                isoValutas = value;
                RaisePropertyChanged("IsoValutas");
            }
        }

        private List<ValutaMapping> valutaMappings;
        public List<ValutaMapping> ValutaMappings
        {
            get
            {
                return valutaMappings;
            }
            set
            {
                valutaMappings = value;
                RaisePropertyChanged("ValutaMappings");
            }
        }

        public ValutaConversieViewModel()
        {
            WindowTitle = "Valutaconversie";
            IsReadOnly = true;
            InitialWidth = 500;
            InitialHeight = 600;
        }

        protected override void LoadData()
        {
            ValutaService valutaService = new ValutaService(DbContext);

            List<ValutaOmschrijving> valutaOmschrijvingen = valutaService.GetValutaOmschrijvingen();
            IsoValutas = valutaOmschrijvingen.Where(v => !v.IsOnbekend).ToList();
            valutaMappings = valutaOmschrijvingen.Where(v => v.IsOnbekend).Select(v => new ValutaMapping(v)).ToList();

            base.LoadData();
        }

        protected override bool CanConfirm()
        {
            if (ValutaMappings != null)
            {
                // All returns true for an empty list, so the dialog can be confirmed when no
                // flagged currency exists.
                return ValutaMappings.All(vm => vm.IsoValuta != null);
            }

            return false;
        }

        protected override void Confirm()
        {
            string sql;

            // Each loop issues one parameterised UPDATE per mapping; Klanten rows move from the
            // flagged code to the chosen code.
            foreach (ValutaMapping valutaMapping in ValutaMappings)
            {
                sql = @"
UPDATE Klanten SET CurrencyCode = {0} WHERE CurrencyCode = {1}";
                DbContext.Database.ExecuteSqlCommand(sql, valutaMapping.IsoValuta.Code, valutaMapping.OnbekendeValuta.Code);
            }

            foreach (ValutaMapping valutaMapping in ValutaMappings)
            {
                sql = @"
UPDATE tblBankenKlant SET CurrencyCode = {0} WHERE CurrencyCode = {1}";
                DbContext.Database.ExecuteSqlCommand(sql, valutaMapping.IsoValuta.Code, valutaMapping.OnbekendeValuta.Code);
            }

            // NOT EXISTS skips a row when the target code already has a row with the same Year,
            // Period and RBE. For example, if a flagged code and the target code both have a row
            // for the same Year, Period and RBE, the flagged row is left unchanged.
            foreach (ValutaMapping valutaMapping in ValutaMappings)
            {
                sql = @"
UPDATE bb_currency 
SET CurrencyID = {0} 
WHERE CurrencyID = {1} AND NOT EXISTS (
	SELECT * FROM bb_currency AS bb_currency2 WHERE 
	bb_currency2.CurrencyID = {0} AND 
	bb_currency2.Year = bb_currency.Year AND 
	bb_currency2.Period = bb_currency.Period AND 
	bb_currency2.RBE = bb_currency.RBE)";
                DbContext.Database.ExecuteSqlCommand(sql, valutaMapping.IsoValuta.Code, valutaMapping.OnbekendeValuta.Code);
            }

            // Removes the bb_currency rows that still carry a flagged code, namely those the
            // previous update skipped. It must run before tblCurrency is cleared, because the join
            // reads IsOnbekend from there.
            sql = $@"
DELETE FROM bb_currency 
FROM bb_currency
INNER JOIN tblCurrency ON tblCurrency.IsOnbekend = 1 AND tblCurrency.Code = bb_currency.CurrencyID";
            DbContext.Database.ExecuteSqlCommand(sql);

            // Runs last; once these rows are gone, the join above would no longer find the flagged
            // codes.
            sql = $@"DELETE from tblCurrency WHERE IsOnbekend = 1";
            DbContext.Database.ExecuteSqlCommand(sql);

            base.Confirm();
        }

        /// <summary>
        /// Pairs one flagged currency with the target the user picks; IsoValuta stays null until
        /// chosen, which is what CanConfirm checks.
        /// </summary>
        public class ValutaMapping
        {
            public ValutaOmschrijving OnbekendeValuta { get; set; }
            public ValutaOmschrijving IsoValuta { get; set; }
            public ValutaMapping(ValutaOmschrijving onbekendeValuta)
            {
                OnbekendeValuta = onbekendeValuta;
            }
        }
    }
}
