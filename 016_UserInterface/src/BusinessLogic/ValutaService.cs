/*
 * Answers two currency questions: whether any stored currency is flagged IsOnbekend, and which
 * currencies exist along with their 'NL' description names.
 */
using BRANODEX.Configuration;
using BRANODEX.Domain;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;

namespace BusinessLogic
{
    public class ValutaService
    {
        private Entities dbContext;

        public ValutaService()
        {
        }

        public ValutaService(Entities dbContext)
        {
            this.dbContext = dbContext;
        }

        /// <summary>
        /// Opens and disposes its own context from the configured connection string, so it works
        /// after either constructor.
        /// </summary>
        public bool NeedsValutaConversie()
        {
            using (Entities entities = Entities.CreateDbContext(ConfigService.Current.SqlConnectionString))
            {
                return entities.Valutas.Any((Valuta v) => v.IsOnbekend);
            }
        }

        /// <summary>
        /// Uses the context passed to the constructor. The left join keeps currencies that have no
        /// 'NL' description, and their Naam is null.
        /// </summary>
        public List<ValutaOmschrijving> GetValutaOmschrijvingen()
        {
            return dbContext.Database.SqlQuery<ValutaOmschrijving>("\r\nSELECT tblCurrency.Code, tblCurrency.Symbol AS Symbool, tblCurrency.IsOnbekend, \r\nbb_currencydescription.CurrencyName AS Naam\r\nFROM tblCurrency \r\nLEFT OUTER JOIN bb_currencydescription ON \r\n\tbb_currencydescription.CurrencyID = tblCurrency.Code AND bb_currencydescription.LanguageID = 'NL'\r\nORDER BY tblCurrency.Code").ToList();
        }
    }
}
