namespace BRANODEX.Connect.SnelStart.AppLogic
{
    /// <summary>
    /// Answer of RequestSnelstartVersionAsync: the installed version and whether it can make an audit file.
    /// </summary>
    public class responseGetSnelstartVersion
    {
        public string VersieNr { get; set; }
        public bool SnelstartInstalled { get; set; }
        public bool GeschiktVoorAuditFile { get; set; }
        public string FoutMelding { get; set; }
    }
}
