using System.Collections.Generic;
using System.Linq;
using BRANODEX.Configuration;
using BRANODEX.Domain;

namespace BusinessLogic
{
    /// <summary>
    /// The names the office gives to the responsibilities of its staff for a client (table
    /// Verantwoordelijkheden, by code); a responsibility the office did not name keeps its
    /// default name.
    /// </summary>
    public class LabelService
    {
        private static LabelService current;

        public static LabelService Current
        {
            get
            {
                if (current == null)
                {
                    using (var dbContext = Entities.CreateDbContext(ConfigService.Current.SqlConnectionString))
                    {
                        current = new LabelService(dbContext.Database.SqlQuery<Verantwoordelijkheid>("SELECT code AS Code, omschrijving AS Omschrijving FROM Verantwoordelijkheden ORDER BY omschrijving").ToList());
                    }
                }
                return current;
            }
        }

        /// <summary>
        /// With several rows for one code the last one, in description order, counts.
        /// </summary>
        public LabelService(IEnumerable<Verantwoordelijkheid> verantwoordelijkheden)
        {
            foreach (var verantwoordelijkheid in verantwoordelijkheden)
            {
                switch (verantwoordelijkheid.Code)
                {
                    case "ACC": OmschrijvingAccountant = verantwoordelijkheid.Omschrijving; break;
                    case "CB": OmschrijvingClientbegeleider = verantwoordelijkheid.Omschrijving; break;
                    case "DEC": OmschrijvingDeclarant = verantwoordelijkheid.Omschrijving; break;
                    case "FA": OmschrijvingFiscaalAdviseur = verantwoordelijkheid.Omschrijving; break;
                    case "KWB": OmschrijvingKwaliteitsbeoordelaar = verantwoordelijkheid.Omschrijving; break;
                }
            }
        }

        public string OmschrijvingAccountant { get; } = "Accountant";

        public string OmschrijvingClientbegeleider { get; } = "Cliënt begeleider";

        public string OmschrijvingDeclarant { get; } = "Declarant";

        public string OmschrijvingFiscaalAdviseur { get; } = "Fiscaal adviseur";

        public string OmschrijvingKwaliteitsbeoordelaar { get; } = "Interne kwaliteitsbeoordelaar";

        public class Verantwoordelijkheid
        {
            public string Code { get; set; }

            public string Omschrijving { get; set; }
        }
    }
}
