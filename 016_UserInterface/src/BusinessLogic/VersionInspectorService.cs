/*
 * Works out which installable components are newer than the installed ones and covered by the
 * current licenses. The constructor loads the installed-components XML from a folder named in the
 * registry and the installer list passed in as a string. It compares versions per component name,
 * deserializes each newer entry into an InstallerElement, and then builds a summary message. The
 * summary step must follow the list because it reads HasUpdates. Any exception is swallowed; one
 * raised before the list is assigned leaves both properties null, the same result as a missing
 * document.
 */
using Microsoft.Win32;
using BRANODEX.Services;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Xml.Serialization;
using System.Xml.XPath;

namespace BusinessLogic
{
    /// <summary>
    /// One update entry, deserialized from a BRANODEX-Installer element in the installer XML.
    /// </summary>
    [Serializable]
    [XmlRoot("BRANODEX-Installer")]
    public class InstallerElement
    {
        /// <summary>
        /// Filled from the entry's grdName element. This value is also the key matched against the
        /// installed file and the sort key of the result list.
        /// </summary>
        [XmlElement("grdName")]
        public string Component
        {
            get;
            set;
        }

        [XmlElement("Bundle")]
        public string Bundel
        {
            get;
            set;
        }

        [XmlElement("Version")]
        public string InstallerVersion
        {
            get;
            set;
        }

        /// <summary>
        /// Has no mapping attribute. CreateInstallerElements sets it after deserialization, and it
        /// stays null for components that are not installed.
        /// </summary>
        public string InstalledVersion
        {
            get;
            set;
        }

        public string FormattedInstallerVersion => GetFormattedVersion(InstallerVersion);

        public string FormattedInstalledVersion => GetFormattedVersion(InstalledVersion);

        /// <summary>
        /// Turns a five- or six-character version into dotted pairs: "10203" is padded to "010203"
        /// and gives "01.02.03", and "120304" gives "12.03.04". Five characters are not checked for
        /// digits, while six must parse as an int. Any other length is returned unchanged, and
        /// blank input gives null.
        /// </summary>
        private static string GetFormattedVersion(string versionText)
        {
            if (string.IsNullOrWhiteSpace(versionText))
            {
                return null;
            }
            if (versionText.Length == 5 || (versionText.Length == 6 && int.TryParse(versionText, out var _)))
            {
                if (versionText.Length == 5)
                {
                    versionText = "0" + versionText;
                }
                return $"{versionText.Substring(0, 2)}.{versionText.Substring(2, 2)}.{versionText.Substring(4, 2)}";
            }
            return versionText;
        }
    }

    public class VersionInspectorService
    {
        public List<InstallerElement> InstallerElements
        {
            get;
            private set;
        }

        /// <summary>
        /// False both when the list was never built (null) and when every entry was filtered out.
        /// </summary>
        public bool HasUpdates => InstallerElements != null && InstallerElements.Any();

        public string UpdateInformation
        {
            get;
            private set;
        }

        public VersionInspectorService(string installerXml)
        {
            try
            {
                XPathDocument installedDocument = LoadInstalledDocument();
                XPathDocument installerDocument = LoadInstallerDocument(installerXml);
                InstallerElements = CreateInstallerElements(installedDocument, installerDocument);
                UpdateInformation = CreateUpdateInformation();
            }
            catch
            {
            }
        }

        /// <summary>
        /// Returns null when the registry value is empty or the file is missing under that folder,
        /// and CreateInstallerElements then returns null.
        /// </summary>
        private static XPathDocument LoadInstalledDocument()
        {
            string text = (string)RegistryService.GetWelraLorKey().GetValue("MachineInstellingen");
            if (string.IsNullOrWhiteSpace(text))
            {
                return null;
            }
            string path = Path.Combine(text, "BRANODEX-Installer\\BRANODEX-Installed.xml");
            if (!File.Exists(path))
            {
                return null;
            }
            return new XPathDocument(path);
        }

        /// <summary>
        /// Blank XML gives null instead of an empty document.
        /// </summary>
        private static XPathDocument LoadInstallerDocument(string installerXml)
        {
            if (string.IsNullOrWhiteSpace(installerXml))
            {
                return null;
            }
            return new XPathDocument(new StringReader(installerXml));
        }

        /// <summary>
        /// Both documents are required: with either one null, the result is null rather than an
        /// empty list. Entries are read as the installer root's children, and the result is ordered
        /// by Component.
        /// </summary>
        private List<InstallerElement> CreateInstallerElements(XPathDocument installedDocument, XPathDocument installerDocument)
        {
            if (installedDocument == null || installerDocument == null)
            {
                return null;
            }
            List<InstallerElement> list = new List<InstallerElement>();
            XmlSerializer serializer = new XmlSerializer(typeof(InstallerElement));
            XPathNavigator installedNavigator = installedDocument.CreateNavigator();
            XPathNodeIterator xPathNodeIterator = installerDocument.CreateNavigator().Select("DocumentElement/BRANODEX-Installer");
            while (xPathNodeIterator.MoveNext())
            {
                string value = xPathNodeIterator.Current.SelectSingleNode("Bundle").Value;
                string value2 = xPathNodeIterator.Current.SelectSingleNode("grdName").Value;
                string value3 = xPathNodeIterator.Current.SelectSingleNode("Version").Value;
                string installedVersion = GetInstalledVersion(installedNavigator, value2);
                // An entry is skipped only when its component is installed at a version at least
                // as high, compared as integers: installed 120304 and offered 120305 keep the
                // entry. A component absent from the installed file is always offered, subject to
                // licensing. A version that does not parse as an integer throws, and the
                // constructor swallows the exception.
                if (!string.IsNullOrWhiteSpace(installedVersion) && int.Parse(installedVersion) >= int.Parse(value3))
                {
                    continue;
                }
                // The entry's own XML is deserialized so that the XmlRoot and XmlElement mappings
                // fill Component, Bundel and InstallerVersion.
                using (StringReader reader = new StringReader(xPathNodeIterator.Current.OuterXml))
                {
                    InstallerElement installerElement = (InstallerElement)serializer.Deserialize(reader);
                    installerElement.InstalledVersion = installedVersion;
                    if (IsInLicense(installerElement))
                    {
                        list.Add(installerElement);
                    }
                }
            }
            return (from i in list
                orderby i.Component
                select i).ToList();
        }

        private static string GetInstalledVersion(XPathNavigator installedNavigator, string component)
        {
            // Matches any child of the installed root whose grdName equals the component, whatever
            // its element name. Returns null when nothing matches, and otherwise the first match's
            // Version text.
            string xpath = $"DocumentElement/*[grdName = '{component}']";
            XPathNavigator xPathNavigator = installedNavigator.SelectSingleNode(xpath);
            if (xPathNavigator == null)
            {
                return null;
            }
            return xPathNavigator.SelectSingleNode("Version").Value;
        }

        /// <summary>
        /// Maps an entry's bundle, and for the Record bundle also its component name, to the
        /// license that must be valid. Record components not listed fall back to RecordBasis.
        /// Installer entries are never offered, and any bundle not listed is always offered.
        /// </summary>
        private static bool IsInLicense(InstallerElement installerElement)
        {
            switch (installerElement.Bundel)
            {
                case "Tallano":
                    return LicentieService.Current.HeeftGeldigeLicentie(BRANODEX.Domain.LicentieID.Tallano);
                case "DocMaker":
                    return LicentieService.Current.HeeftGeldigeLicentie(BRANODEX.Domain.LicentieID.DossierRecord);
                case "OfficeIntegration":
                    return LicentieService.Current.HeeftGeldigeLicentie(BRANODEX.Domain.LicentieID.OfficeIntegratieModule);
                case "Record":
                    switch (installerElement.Component)
                    {
                        case "BRANODEX-Auditplan":
                            return LicentieService.Current.HeeftGeldigeLicentie(BRANODEX.Domain.LicentieID.Auditplan);
                        case "BRANODEX-TordeLix":
                        case "BB-Library":
                        {
                            return LicentieService.Current.HeeftGeldigeLicentie(BRANODEX.Domain.LicentieID.Balans);
                        }
                        case "BRANODEX-BestandsRegistratie":
                        case "BRANODEX-DossierBeheer":
                        {
                            return LicentieService.Current.HeeftGeldigeLicentie(BRANODEX.Domain.LicentieID.DossierRecord);
                        }
                        case "BRANODEX-Facturering":
                        case "BRANODEX-DagRegistratie":
                        case "BRANODEX-PlanningUren":
                        {
                            return LicentieService.Current.HeeftGeldigeLicentie(BRANODEX.Domain.LicentieID.FormulierPlanningEnUrenregistratie);
                        }
                        case "BRANODEX-ExportInvoice":
                        {
                            return LicentieService.Current.HeeftGeldigeLicentie(BRANODEX.Domain.LicentieID.ExportModule);
                        }
                        case "BRANODEX.SbrRaportages":
                        case "BRANODEX-SbrRapportage":
                        case "BRANODEX.SBR":
                        {
                            // These components are offered when any one of the listed SBR-related
                            // licenses is valid; only when none is does the result depend on
                            // WABSbrManager.
                            if (!LicentieService.Current.HeeftGeldigeLicentie(BRANODEX.Domain.LicentieID.Sbr) && !LicentieService.Current.HeeftGeldigeLicentie(BRANODEX.Domain.LicentieID.SbrEmailout) && !LicentieService.Current.HeeftGeldigeLicentie(BRANODEX.Domain.LicentieID.WabSbrOnlineVerzending) && !LicentieService.Current.HeeftGeldigeLicentie(BRANODEX.Domain.LicentieID.WABSbrJaarrekeningRapport) && !LicentieService.Current.HeeftGeldigeLicentie(BRANODEX.Domain.LicentieID.WABSbrRapNHG) && !LicentieService.Current.HeeftGeldigeLicentie(BRANODEX.Domain.LicentieID.WABSbrRapHypTaxcaties) && !LicentieService.Current.HeeftGeldigeLicentie(BRANODEX.Domain.LicentieID.WABSbrRapJaaropgaveHuurinkomsten) && !LicentieService.Current.HeeftGeldigeLicentie(BRANODEX.Domain.LicentieID.WABSbrRapLeningPandvoorwaarden) && !LicentieService.Current.HeeftGeldigeLicentie(BRANODEX.Domain.LicentieID.WABSbrRapMaatschappelijkVerantwoord) && !LicentieService.Current.HeeftGeldigeLicentie(BRANODEX.Domain.LicentieID.WABSbrAuditDocument))
                            {
                                return LicentieService.Current.HeeftGeldigeLicentie(BRANODEX.Domain.LicentieID.WABSbrManager);
                            }
                            return true;
                        }
                        case "BRANODEX-HRM":
                        {
                            return LicentieService.Current.HeeftGeldigeLicentie(BRANODEX.Domain.LicentieID.HRM);
                        }
                        case "BRANODEX-KredietRapportage":
                        {
                            return LicentieService.Current.HeeftGeldigeLicentie(BRANODEX.Domain.LicentieID.CreditScan);
                        }
                        case "BRANODEX-Scan":
                        {
                            return LicentieService.Current.HeeftGeldigeLicentie(BRANODEX.Domain.LicentieID.Scan);
                        }
                        case "BRANODEX-SBRManager.exe":
                        case "BRANODEX-SBRManager.exe.config":
                        case "BRANODEX.SBR.Library":
                        case "BRANODEX.SBR.Manager.Domain":
                        case "BRANODEX.SbrReportsClient":
                        {
                            return LicentieService.Current.HeeftGeldigeLicentie(BRANODEX.Domain.LicentieID.SBRManager);
                        }
                        default:
                        {
                            return LicentieService.Current.HeeftGeldigeLicentie(BRANODEX.Domain.LicentieID.RecordBasis);
                        }
                    }
                case "Report":
                {
                    // Report updates also need a non-empty Locatie value under the BRANODEX-Report
                    // registry key.
                    if (!LicentieService.Current.HeeftGeldigeLicentie(BRANODEX.Domain.LicentieID.Rapport) && !LicentieService.Current.HeeftGeldigeLicentie(BRANODEX.Domain.LicentieID.DocMaker))
                    {
                        return false;
                    }
                    // The key is opened read-only under the local machine hive, and a missing key
                    // means no Report updates.
                    RegistryKey registryKey = Registry.LocalMachine.OpenSubKey("Software\\WelraLor\\BRANODEX-Report", writable: false);
                    if (registryKey == null)
                    {
                        return false;
                    }
                    return !string.IsNullOrWhiteSpace((string)registryKey.GetValue("Locatie", ""));
                }
                case "Installer":
                    return false;
                default:
                    return true;
            }
        }

        /// <summary>
        /// Groups the offered entries by bundle, in order of first appearance in the
        /// Component-sorted list, and lists each bundle with its count. Two Record entries and one
        /// Report entry could read "Record (2x), Report (1x)".
        /// </summary>
        private string CreateUpdateInformation()
        {
            if (!HasUpdates)
            {
                return null;
            }
            IEnumerable<IGrouping<string, InstallerElement>> enumerable = from i in InstallerElements
                group i by i.Bundel;
            return $"\r\nEr zijn BRANODEX software updates voor de volgende bundels beschikbaar:\r\n\r\n{string.Join(", ", enumerable.Select((IGrouping<string, InstallerElement> g) => $"{g.Key} ({g.Count()}x)"))}\r\n\r\nDeze updates kunt u (laten) downloaden middels de BRANODEX-UpdateManager.\r\n \r\nMet vriendelijke groet,\r\nWelraLor Software";
        }
    }
}
