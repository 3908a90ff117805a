/*
 * Reads and writes per-user preferences through ConfigService.Current, addressing each value by a
 * section, an optional subsection and a parameter name. One shared instance is created in the
 * static constructor and exposed as Current, and the private constructor prevents any other
 * instance. The flag methods marked static are called on the class itself. Lists are stored as one
 * string joined with '|' and split again on reading. Each getter passes a default value (0, false
 * or an empty string) as its last argument.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using BRANODEX.Configuration;
using BRANODEX.Domain;

namespace BusinessLogic
{
    public class UserSettingsService
    {
        private const string RecordSection = "BRANODEX-Record";

        private const string DashboardSubSection = "Dashboard";

        private const string RelatiekaartSubSection = "Relatiekaart";

        private const string PmMessageCenterSubSection = "PmMessageCenter";

        private const string CultureParam = "Culture";

        private const string RelatieIDParam = "RelatieID";

        private const string WerkcodesParam = "Werkcodes";

        private const string RelatieIDsHistorieParam = "RelatieIDsHistorie";

        private const string SelectedMenuIndexParam = "SelectedMenuIndex";

        private const string IsAvailableInPmReportParam = "IsAvailableInPmReport";

        private const string PdfViewerSection = "BRANODEX-PdfViewer";

        private const string IsWebBrowserViewParam = "IsWebBrowserView";

        private const string IsUserInterfaceActive = "IsUserInterfaceActive";

        private static UserSettingsService current;

        public static UserSettingsService Current => current;

        static UserSettingsService()
        {
            current = new UserSettingsService();
        }

        private UserSettingsService()
        {
        }

        /// <summary>
        /// Returns null both when no culture is stored and when CultureInfo rejects the stored
        /// name, because its exception is caught.
        /// </summary>
        public System.Globalization.CultureInfo GetCulture()
        {
            string variable = ConfigService.Current.GetVariable("Culture", "");
            if (string.IsNullOrWhiteSpace(variable))
            {
                return null;
            }
            try
            {
                return new System.Globalization.CultureInfo(variable);
            }
            catch
            {
                return null;
            }
        }

        /// <summary>
        /// A null culture is ignored, so any earlier value stays in place; otherwise the culture's
        /// Name is stored.
        /// </summary>
        public void SaveCulture(System.Globalization.CultureInfo cultureInfo)
        {
            if (cultureInfo != null)
            {
                ConfigService.Current.SetVariable("Culture", cultureInfo.Name);
            }
        }

        public int GetRelatieID()
        {
            return ConfigService.Current.GetVariable("BRANODEX-Record", "Relatiekaart", "RelatieID", 0);
        }

        public int GetLastVisitedMessageCenterId()
        {
            return ConfigService.Current.GetVariable("BRANODEX-Record", "PmMessageCenter", 0);
        }

        /// <summary>
        /// The message center id is stored directly under the subsection name, with no separate
        /// parameter name; the IsUserInterfaceActive flag is stored the same way.
        /// </summary>
        public void SaveLastVisitedMessageCenterId(int LastVisitedMessageCenterId)
        {
            ConfigService.Current.SetVariable("BRANODEX-Record", "PmMessageCenter", LastVisitedMessageCenterId);
        }

        public void SaveRelatieID(int relatieID)
        {
            ConfigService.Current.SetVariable("BRANODEX-Record", "Relatiekaart", "RelatieID", relatieID);
        }

        /// <summary>
        /// Returns null, not an empty array, when nothing is stored. Parts that are not integers
        /// become 0, so "12|x|7" reads back as [12, 0, 7].
        /// </summary>
        public int[] GetRelatieIDsHistorie()
        {
            string variable = ConfigService.Current.GetVariable("BRANODEX-Record", "Relatiekaart", "RelatieIDsHistorie", "");
            if (!string.IsNullOrWhiteSpace(variable))
            {
                return (from r in variable.Split('|')
                    select (!int.TryParse(r, out var result)) ? 0 : result).ToArray();
            }
            return null;
        }

        /// <summary>
        /// A null entry yields a null ID string, which string.Join writes as nothing. Relations 12,
        /// null and 7 are stored as "12||7", and GetRelatieIDsHistorie reads that back as [12, 0,
        /// 7].
        /// </summary>
        public void SaveRelatieIDsHistorie(IEnumerable<Relatie> relaties)
        {
            string text = string.Join("|", relaties.Select((Relatie r) => r?.ID.ToString()));
            ConfigService.Current.SetVariable("BRANODEX-Record", "Relatiekaart", "RelatieIDsHistorie", text);
        }

        public static bool GetIsUserInterfaceActive()
        {
            return ConfigService.Current.GetVariable("BRANODEX-Record", "IsUserInterfaceActive", false);
        }

        public static void SaveIsUserInterfaceActive(bool isUserInterfaceActive)
        {
            ConfigService.Current.SetVariable("BRANODEX-Record", "IsUserInterfaceActive", isUserInterfaceActive);
        }

        /// <summary>
        /// Unlike the relation history, the codes come back as raw strings without parsing; an
        /// empty stored value gives null.
        /// </summary>
        public string[] GetDashboardWerkcodes()
        {
            string variable = ConfigService.Current.GetVariable("BRANODEX-Record", "Dashboard", "Werkcodes", "");
            if (!string.IsNullOrWhiteSpace(variable))
            {
                return variable.Split('|');
            }
            return null;
        }

        /// <summary>
        /// A null Werkcode is stored as an empty segment, so it reads back as an empty string.
        /// </summary>
        public void SaveDashboardWerkcodes(IEnumerable<Werkcode> werkcodes)
        {
            string text = string.Join("|", werkcodes.Select((Werkcode w) => w?.Code));
            ConfigService.Current.SetVariable("BRANODEX-Record", "Dashboard", "Werkcodes", text);
        }

        /// <summary>
        /// This flag is kept under its own section, apart from the other settings.
        /// </summary>
        public static bool GetIsWebBrowserView()
        {
            return ConfigService.Current.GetVariable("BRANODEX-PdfViewer", "IsWebBrowserView", false);
        }

        public static void SaveIsWebBrowserView(bool isWebBrowserView)
        {
            ConfigService.Current.SetVariable("BRANODEX-PdfViewer", "IsWebBrowserView", isWebBrowserView);
        }

        public int GetSelectedMenuIndex()
        {
            return ConfigService.Current.GetVariable("BRANODEX-Record", "Relatiekaart", "SelectedMenuIndex", 0);
        }

        public void SaveSelectedMenuIndex(int selectedMenuIndex)
        {
            ConfigService.Current.SetVariable("BRANODEX-Record", "Relatiekaart", "SelectedMenuIndex", selectedMenuIndex);
        }

        /// <summary>
        /// defaultValue is passed in the last-argument slot, where the other flag getters pass a
        /// fixed false.
        /// </summary>
        public bool GetIsPmReportSpecificatiesAvailableInPmReport(bool defaultValue = false)
        {
            return ConfigService.Current.GetVariable("BRANODEX-Record", "Relatiekaart", "IsAvailableInPmReport", defaultValue);
        }

        public void SaveIsPmReportSpecificatiesAvailableInPmReport(bool isAvailableInPmReport)
        {
            ConfigService.Current.SetVariable("BRANODEX-Record", "Relatiekaart", "IsAvailableInPmReport", isAvailableInPmReport);
        }
    }
}
