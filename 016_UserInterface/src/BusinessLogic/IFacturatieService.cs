using System.Collections.Generic;
using BRANODEX.Domain;

namespace BusinessLogic
{
    /// <summary>
    /// Invoices of the relations, from the invoicing of the current database version or from the
    /// classic invoices.
    /// </summary>
    public interface IFacturatieService
    {
        List<Factuur> GetFacturen(Relatie relatie, Entiteit entiteit, int? jaar);

        void LoadPrintData(Factuur factuur);

        List<Jaarfacturatie> GetJaarfacturaties(Relatie relatie);

        List<int> GetJaren();
    }
}
