/*
 * Reads and writes per-user settings through ConfigService: the preferred culture and whether the
 * PDF viewer uses the web browser view. A single instance is created in the static constructor and
 * exposed as Current, since the constructor is private. The PDF viewer flag is read and written
 * through static methods and lives in its own section.
 */
using BRANODEX.Configuration;
using System.Globalization;

namespace PM_Facturatie.BusinessLogic
{
    public class UserSettingsService
    {
        private const string CultureParam = "Culture";
        private const string PdfViewerSection = "PM-PdfViewer";
        private const string IsWebBrowserViewParam = "IsWebBrowserView";
        private static UserSettingsService current;

        public static UserSettingsService Current
        {
            get { return current; }
        }

        static UserSettingsService()
        {
            current = new UserSettingsService();
        }

        private UserSettingsService()
        {
        }

        public CultureInfo GetCulture()
        {
            // A blank value and a name that CultureInfo rejects both yield null instead of an
            // exception.
            string locale = ConfigService.Current.GetVariable<string>(UserSettingsService.CultureParam, "");
            if (string.IsNullOrWhiteSpace(locale))
            {
                return null;
            }

            try
            {
                return new CultureInfo(locale);
            }
            catch
            {
                return null;
            }
        }

        public void SaveCulture(CultureInfo cultureInfo)
        {
            // A null culture is ignored and leaves the stored value unchanged; only the culture
            // name is stored, which GetCulture turns back into a CultureInfo.
            if (cultureInfo == null)
            {
                return;
            }

            ConfigService.Current.SetVariable(UserSettingsService.CultureParam, cultureInfo.Name);
        }

        public static bool GetIsWebBrowserView()
        {
            // Passes false as the fallback value for this section and key.
            return ConfigService.Current.GetVariable<bool>(UserSettingsService.PdfViewerSection, UserSettingsService.IsWebBrowserViewParam, false);
        }

        public static void SaveIsWebBrowserView(bool isWebBrowserView)
        {
            ConfigService.Current.SetVariable(UserSettingsService.PdfViewerSection, UserSettingsService.IsWebBrowserViewParam, isWebBrowserView);
        }
    }
}
