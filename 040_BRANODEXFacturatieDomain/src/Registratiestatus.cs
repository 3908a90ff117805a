/*
 * Registration statuses with explicit, all distinct numbers 0 to 11. Alles, at 0, is the default,
 * and None is 6, not zero.
 */
namespace BRANODEX.Facturatie.Domain
{
    public enum Registratiestatus
    {
        Alles = 0,
        Openstaand = 1,
        Afgehandeld = 2,
        Afgeboekt = 3,
        MinderGefactureerd = 4,
        MeerGefactureerd = 5,

        // Names the invoicing program uses for these values.
        None = 6,
        NietAfgeboekt = 7,
        Aangeboden = 8,
        TeVeelAangeboden = 9,
        MaarGedeeltelijkAfgeboekt = 10,
        WelAfgeboektEnKanMeerOok = 11
    }
}
