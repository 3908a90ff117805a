using BRANODEX.Domain;

namespace BusinessLogic
{
    /// <summary>
    /// Hours while the invoicing database is not in use (FacturatieDatabaseversie 0 or lower): the
    /// day registrations and plans are read from the same tables as in the current version.
    /// </summary>
    public class ClassicUrenregistratieService : UrenregistratieService
    {
        internal ClassicUrenregistratieService(Entities dbContext)
            : base(dbContext)
        {
        }
    }
}
