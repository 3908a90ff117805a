using System.Collections.Generic;
using BRANODEX.Domain;

namespace BusinessLogic
{
    /// <summary>
    /// Registered hours, from the invoicing of the current database version or from the classic
    /// hours registration.
    /// </summary>
    public interface IUrenregistratieService
    {
        List<KlantUrenbesteding> GetUrenbestedingen(Relatie relatie);

        decimal GetTeRegistrerenUren(Personeelslid personeelslid, System.DateTime datum);
    }
}
