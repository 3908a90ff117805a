/*
 * Contact search kinds with explicit values: Standaard 0, Telefoon 1, Email 2.
 */
namespace BRANODEX.CompositeControls
{
    public enum ContactpersoonZoeksoort
    {
        Standaard = 0,
        Telefoon = 1,
        Email = 2,
    }
}
