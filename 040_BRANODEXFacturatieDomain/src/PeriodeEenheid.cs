using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// Description holds the count per year. For example, Maand is 12, so 1200 per year is 100 per
    /// month. Week uses 53.
    /// </summary>
    public enum PeriodeEenheid
    {
        // waardes staan gelijk aan het aantal per jaar
        [Description("365")]
        Dag = 1,
        [Description("53")]
        Week = 2,
        [Description("12")]
        Maand = 3,
        [Description("4")]
        Kwartaal = 4,
        [Description("1")]
        Jaar = 5,

        // Names the invoicing program uses for these values.
        Dagen = Dag,
        Weken = Week,
        Maanden = Maand,
        Kwartalen = Kwartaal,
        Jaren = Jaar
    }
}
