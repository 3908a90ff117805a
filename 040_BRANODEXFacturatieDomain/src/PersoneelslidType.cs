/*
 * Staff member roles numbered from 0, so Accountant is the default.
 */
namespace BRANODEX.Facturatie.Domain
{
    public enum PersoneelslidType
    {
        Accountant = 0,
        Clientbegeleider = 1,
        Declarant = 2,
        FiscaalAdviseur = 3,
        Kwaliteitsbeoordelaar = 4
    }
}
