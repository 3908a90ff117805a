/*
 * Reports whether SnelStart was found and correctly installed, and the version string found.
 */
namespace BRANODEX.Connect.SnelStart.AppLogic.Models
{
    public class SnelstartVersionNumberResponse
    {
        /// <summary>
        /// The three outcomes are mutually exclusive: wrong installation type, not found, or
        /// correctly installed.
        /// </summary>
        public enum VersionnumberResponseTypes
        {
            SnelstartInstallatietypeNietCorrect,
            SnelstartNietAangetroffen,
            SnelstartCorrectGeïnstalleerd
        }

        public VersionnumberResponseTypes VersionnumberResponseType { get; set; }
        public string Versionnumber { get; set; }
    }
}
