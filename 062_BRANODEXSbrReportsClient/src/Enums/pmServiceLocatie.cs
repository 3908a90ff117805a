/*
 * Enumerates service locations as four named values, numbered zero to three in order.
 */
namespace BRANODEX.SbrReportsClient.Enums
{
    public enum pmServiceLocatie
    {
        /// <summary>
        /// As value zero, this is what an unassigned field of this enum holds.
        /// </summary>
        none,
        Productie,
        Acceptatie,
        Ontwikkel

    }
}
