/*
 * Tells whether the country table still needs conversion: any country ID above MaxIsoLandID (1000)
 * means it does.
 */
using BRANODEX;
using BRANODEX.Configuration;
using BRANODEX.Security.Cryptography;
using BRANODEX.Services;
using System.Linq;

namespace BusinessLogic
{
    public class LandenService
    {
        BRANODEX.Domain.Entities dbContext;
        public const int MaxIsoLandID = 1000;

        public LandenService()
        {

        }

        public LandenService(BRANODEX.Domain.Entities dbContext)
        {
            this.dbContext = dbContext;
        }


        public bool NeedsLandenConversie()
        {
            // This local context hides the field and is opened from the SQL connection string, so
            // the check also works after the parameterless constructor.
            using (var dbContext = BRANODEX.Domain.Entities.CreateDbContext(ConfigService.Current.SqlConnectionString))
            {
                return dbContext.Landen
                                .Any(l => l.ID > MaxIsoLandID);
            }
        }

    }
}
