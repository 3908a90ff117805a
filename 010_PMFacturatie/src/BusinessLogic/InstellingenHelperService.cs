/*
 * Gives typed access to settings held in InstellingenService.Current, each stored as a string
 * under a fixed key. The getters parse the value, and a missing, blank or unparsable value falls
 * back to 0 or false, so callers cannot tell an unset setting from an explicit false. The bool
 * setters write bool.ToString(), which gives "True" or "False" and parses back with bool.TryParse.
 * The dossier path is passed through raw; FactuurdossierPathService validates it.
 */
using BRANODEX.Configuration;
using BRANODEX.Services;

namespace PM_Facturatie.BusinessLogic
{
    public static class InstellingenHelperService
    {
        const string FacturatieDbVersieInstelling = "FacturatieDatabaseversie";
        const string IsObvMedewerkerInstelling = "FacturatieIsObvMedewerker";
        const string IsNegatiefSaldoFacturerenInstelling = "IsNegatiefSaldoFactureren";
        private const string FactuurdossierPathInstelling = "FactuurdossierPath";
        private const string IsAbonnementenEnabledInstelling = "IsAbonnementenEnabled";

        #region Database versie

        /// <summary>
        /// Het versienummer van de Facturatie database
        /// </summary>
        public static int GetFacturatieDbVersie()
        {
            // A text such as "abc" or "3.0" yields 0, the same as a missing setting.
            var versie = InstellingenService.Current.GetInstelling(FacturatieDbVersieInstelling);
            if (string.IsNullOrWhiteSpace(versie))
                return 0;

            if (!int.TryParse(versie, out int dbVersie))
                return 0;

            return dbVersie;
        }
        #endregion

        #region IsObvMedewerker

        /// <summary>
        /// Of Facturatie wordt gebruikt binnen een OBV-verzekeraar.
        /// </summary>
        public static bool GetIsFacturatieObvMedewerker()
        {
            var obvMedewerker = InstellingenService.Current.GetInstelling(IsObvMedewerkerInstelling);
            if (string.IsNullOrWhiteSpace(obvMedewerker))
                return false;

            // Only a textual true or false parses. A value such as "1" or "yes" counts as false.
            if (!bool.TryParse(obvMedewerker, out bool isObvMedewerker))
                return false;

            return isObvMedewerker;
        }

        public static void SetIsFacturatieObvMedewerker(bool isObvMedewerker)
        {
            // The fixed reason "Instelling gewijzigd" is passed along with the new value.
            InstellingenService.Current.SetInstelling(IsObvMedewerkerInstelling, isObvMedewerker.ToString(), "Instelling gewijzigd");
        }
        #endregion

        #region IsNegatiefSaldoFactureren

        /// <summary>
        /// Of Facturatie negatieve saldi moet accepteren. Bijvoorbeeld facturen met alleen kortingsregels.
        /// </summary>
        public static bool GetIsNegatiefSaldoFactureren()
        {
            var negatiefSaldoFacturerenInstelling = InstellingenService.Current.GetInstelling(IsNegatiefSaldoFacturerenInstelling);
            if (string.IsNullOrWhiteSpace(negatiefSaldoFacturerenInstelling))
                return false;

            if (!bool.TryParse(negatiefSaldoFacturerenInstelling, out bool isNegatiefSaldoFactureren))
                return false;

            return isNegatiefSaldoFactureren;
        }

        public static void SetIsNegatiefSaldoFactureren(bool isNegatiefSaldoFactureren)
        {
            InstellingenService.Current.SetInstelling(IsNegatiefSaldoFacturerenInstelling, isNegatiefSaldoFactureren.ToString(), "Instelling gewijzigd");
        }
        #endregion

        #region Factuurdossierpath

        public static string GetDossierPath()
        {
            // Returned unparsed, so the result may be null, empty or whitespace.
            return InstellingenService.Current.GetInstelling(FactuurdossierPathInstelling);
        }

        public static void SetDossierPath(string path, string redenWijziging)
        {
            // The caller supplies the change reason; FactuurdossierPathService picks between
            // creation and relocation text.
            InstellingenService.Current.SetInstelling(FactuurdossierPathInstelling, path, redenWijziging);
        }
        #endregion

        #region Abonnementen

        /// <summary>
        /// Of Facturatie abonnementen functie is ingeschakeld
        /// </summary>
        public static bool GetIsAbonnementenEnabled()
        {
            // The same fallback applies: an absent or malformed value leaves subscriptions
            // disabled.
            var abonnementenInstelling = InstellingenService.Current.GetInstelling(IsAbonnementenEnabledInstelling);
            if (string.IsNullOrWhiteSpace(abonnementenInstelling))
                return false;

            if (!bool.TryParse(abonnementenInstelling, out bool isAbonnementenEnabled))
                return false;

            return isAbonnementenEnabled;
        }
        #endregion
    }
}
