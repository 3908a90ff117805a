/*
 * Names the SnelStart operations this connector can carry out, with a Dutch description on each
 * member.
 */
using System.ComponentModel;

namespace BRANODEX.Connect.SnelStart
{
    public enum SnelstartMethodes
    {
        [Description("Geen bekende functie.")]
        Onbekend,

        [Description("Is Snelstart op deze werkplek geïnstalleerd.")]
        SnelstartAanwezig,

        [Description("Wat is het versienummer van Snelstart.")]
        GetSnelstartVersion,

        [Description("Geef lijst van admnistraties.")]
        GetSnelstartAdministratie,

        [Description("Haal gegevens op bij Snelstart.")]
        GetAuditFile,

        [Description("Is de gekozen administratie aanwezig?")]
        TestConnectAdministratie,

        /// <summary>
        /// This member shares its description with TestConnectAdministratie but has its own
        /// underlying value, 6.
        /// </summary>
        [Description("Is de gekozen administratie aanwezig?")]
        TestConnectAdministratieInternal,

        // Names the callers use for the members above.
        [Description("Geen bekende functie.")]
        Unknown = Onbekend,

        /// <summary>
        /// This alias has the same underlying value as GetAuditFile (4), so parsing either name
        /// gives the same member, and ToString on that value may return either name.
        /// </summary>
        [Description("Haal gegevens op bij Snelstart.")]
        getSaldiSaldibalans = GetAuditFile
    }
}
