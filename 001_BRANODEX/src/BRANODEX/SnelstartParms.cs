using BRANODEX.Connect.SnelStart;

namespace BRANODEX
{
    /// <summary>
    /// The SnelStart choice for an import: whether SnelStart is the source, which call it gets the data with,
    /// the gateway session and where the audit file it writes is found.
    /// </summary>
    public class SnelstartParms
    {
        public bool IsSelected { get; set; }

        public SnelstartMethodes snelstartMethode { get; set; } = SnelstartMethodes.Unknown;

        public string AuditfileLocation { get; set; } = "";

        public string SessieId { get; set; }
    }
}
