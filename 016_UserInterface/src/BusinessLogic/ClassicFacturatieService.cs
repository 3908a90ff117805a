using BRANODEX.Domain;

namespace BusinessLogic
{
    /// <summary>
    /// Invoice access while the invoicing database is not in use (FacturatieDatabaseversie 0 or
    /// lower). The invoices are read as in the current version; their PDFs are made by the classic
    /// invoicing module, so no print data is read here.
    /// </summary>
    public class ClassicFacturatieService : FacturatieService, IFacturatieService
    {
        internal ClassicFacturatieService(Entities dbContext)
            : base(dbContext)
        {
        }

        void IFacturatieService.LoadPrintData(Factuur factuur)
        {
        }
    }
}
