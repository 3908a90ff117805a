/*
 * Setup kinds with implicit values: Standalone 0, MultiUser 1, Onbekend 2.
 */
namespace BRANODEX.CompositeControls
{
    public enum Systeemopstelling
    {
        Standalone,
        MultiUser,
        Onbekend,
    }
}
