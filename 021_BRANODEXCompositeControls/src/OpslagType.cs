/*
 * Storage kinds with implicit values, from Onbekend at 0 through Bestand at 6.
 */
namespace BRANODEX.CompositeControls
{
    public enum OpslagType
    {
        Onbekend,
        EMailIn,
        EMailUit,
        PostIn,
        PostUit,
        Fax,
        Bestand,
    }
}
