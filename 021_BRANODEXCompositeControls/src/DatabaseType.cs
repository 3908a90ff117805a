/*
 * Database kinds with implicit values, so Version10Database is 4, after NoConnection at 3.
 */
namespace BRANODEX.CompositeControls
{
    public enum DatabaseType
    {
        Version8Database,
        Version9Database,
        NotPmDatabase,
        NoConnection,
        Version10Database,
    }
}
