/*
 * Lists the three kinds of database server the SnelStart connection code can target.
 */
namespace BRANODEX.Connect.SnelStart.AppLogic
{
    public enum DatabaseType
    {
        SqlServer,

        AzureSql,

        LocalDb
    }
}
