using BRANODEX.Configuration;

namespace BRANODEX.SBR.Manager.Domain
{
    /// <summary>
    /// Vaste gegevens van de SBR Manager die in de serverinstellingen staan.
    /// </summary>
    public static class AppParams
    {
        /// <summary>
        /// Herkomst waarmee de SBR Manager zich bij de SBR web service aanmeldt (instelling "BRANODEX.Sbr.WebserviceAanmeldString").
        /// </summary>
        public static string WebserviceAanmeldString
        {
            get { return ConfigService.Current.ServerSettings.ValueOf<string>("BRANODEX.Sbr.WebserviceAanmeldString", null); }
        }
    }
}
