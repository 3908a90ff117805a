/*
 * Stores the Entities context, passed in at construction, that the other PersoonService partial
 * methods query and change.
 */
using System.Data.SqlClient;
using BRANODEX.Configuration;
using BRANODEX.Domain;

namespace BusinessLogic
{
    public partial class PersoonService
    {
        private Entities dbContext;

        public PersoonService(Entities dbContext)
        {
            this.dbContext = dbContext;
        }
    }
}
