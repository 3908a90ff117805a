/*
 * Six values: three variants each of two infrastructure families.
 */
namespace BRANODEX.Webservice.Base
{
    public enum Infrastructuur
    {
        Logius,
        LogiusTest,
        LogiusAansluitsuite,
        Finan,
        FinanAcceptatie,
        FinanTest
    }
}
