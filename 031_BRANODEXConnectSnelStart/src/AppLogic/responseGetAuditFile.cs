namespace BRANODEX.Connect.SnelStart.AppLogic
{
    /// <summary>
    /// Answer of GetAuditFile: where the audit file of the session was written, or why it was not.
    /// </summary>
    public class responseGetAuditFile
    {
        public string SessieID { get; set; }
        public string LocationAuditFile { get; set; }
        public string FoutMelding { get; set; }
    }
}
