/*
 * Describes one launchable module: a display name, an optional executable location and the license
 * IDs it may need. The private constructor picks a license, checks whether the file exists only
 * when the license allows it, and appends the file version to the name. CanStart, Information and
 * HasWarning then read that stored state. Constructors given a path always check the file, and
 * those without a path never do.
 */
using System;
using BRANODEX.Domain;
using System.IO;
using System.Diagnostics;
using System.Security.Permissions;

namespace BRANODEX.Services
{
    public class ModuleApp
    {
        private string filePath;
        private string fileName;
        private bool checkFilePath;
        private LicentieID[] requiredLicentieIDs;
        private Licentie licentie;
        /// <summary>
        /// Null when the file was not checked, either because no path was given or because the
        /// required license was missing or invalid. Otherwise true or false, according to
        /// File.Exists at construction time.
        /// </summary>
        protected bool? fileExists;
        
        public string Naam
        {
            get;
            private set;
        }
        public string FilePath
        {
            get
            {
                // Both the folder and the file name are needed; if either is missing there is no
                // path, and a file check then finds nothing.
                if (String.IsNullOrEmpty(this.filePath) || String.IsNullOrEmpty(this.fileName))
                {
                    return null;
                }
                return Path.Combine(this.filePath, this.fileName);
            }
        }
        public string Information
        {
            get
            {
                // The file-missing text appears only when no license is required or the license is
                // held. Otherwise the license summary is shown.
                if (licentie == null || licentie.HasLicentie)
                {
                    if (fileExists.HasValue && !fileExists.Value)
                    {
                        if (!String.IsNullOrEmpty(FilePath))
                            return string.Format("{0}{1} bestaat niet.", Environment.NewLine, FilePath);
                        else
                            return string.Format("{0}Module niet aanwezig.", Environment.NewLine);
                    }
                }
                if (licentie != null)
                    return string.Format("{0}{1}", Environment.NewLine, licentie.LicentieSummary);
                return null;
            }
        }

        public bool HasWarning
        {
            get
            {
                if (licentie == null)
                    return false;

                return licentie.HasWarning;
            }
        }

        public bool CanStart
        {
            get
            {
                // When licenses are required, an invalid license blocks the start before the file
                // is checked.
                if (requiredLicentieIDs != null && !licentie.IsValid)
                {
                    return false;
                }
                // File existence is checked again on every call, not taken from fileExists.
                return !checkFilePath || File.Exists(FilePath);
            }
        }

        /// <summary>
        /// aanroepen met bestandsnaam en -pad van de client. Het ModuleApp object
        /// kijkt dan zélf of de applicatie beschikbaar is EN geeft, als dat zo is,
        /// het versienummer naast de naam.
        /// </summary>
        /// <param name="naam"></param>
        /// <param name="filePath"></param>
        /// <param name="fileName"></param>
        /// <param name="checkFilePath"></param>
        /// <param name="requiredLicentieIDs"></param>
        [PermissionSet(SecurityAction.LinkDemand, Name = "FullTrust")]
        private ModuleApp(string naam, string filePath, string fileName, bool checkFilePath, LicentieID[] requiredLicentieIDs)
        {
            Naam = naam;
            this.filePath = filePath;
            this.fileName = fileName;
            this.checkFilePath = checkFilePath;
            // An empty ID array is treated like null, so such a module needs no license.
            this.requiredLicentieIDs = ((requiredLicentieIDs != null) && (requiredLicentieIDs.Length > 0)) ? requiredLicentieIDs : null;
            if (this.requiredLicentieIDs != null)
            {
                // The first license that is held wins. If none is held, the last one fetched is
                // kept. GetLicentie can throw LicentieException here when the license file failed
                // to load.
                foreach (LicentieID licentieID in requiredLicentieIDs)
                {
                    licentie = LicentieService.Current.GetLicentie(licentieID);
                    if (licentie != null && licentie.HasLicentie) break;
                }
            }
            
            // als de module geinstalleerd is, maar de licentie is ongeldig dan niet controleren of het bestand aanwezig is
            if (this.requiredLicentieIDs != null)
            {
                if (licentie == null || !licentie.IsValid)
                    return;
            }
            // With a missing or invalid license the method has already returned, so fileExists
            // stays null and the name gets no version.
            fileExists = (this.checkFilePath) ? (bool?)File.Exists(FilePath) : null;
            if (fileExists.HasValue && fileExists.Value)
            {
                FileVersionInfo info = FileVersionInfo.GetVersionInfo(FilePath);
                if (info != null && info.FileMajorPart > 0)
                {
                    // Each version part is padded to at least two digits. For example, major 14,
                    // minor 0 and build 4762 give "Name 14.00.4762".
                    string versie = String.Format("{0:D2}.{1:D2}.{2:D2}",
                        info.FileMajorPart, info.FileMinorPart, info.FileBuildPart);
                    Naam = String.Format("{0} {1}", Naam, versie);
                }
            }
        }

        [PermissionSet(SecurityAction.LinkDemand, Name = "FullTrust")]
        public ModuleApp(string naam, string filePath, string fileName, params LicentieID[] requiredLicentieIDs)
            : this(naam, filePath, fileName, true, requiredLicentieIDs)
        {
        }

        [PermissionSet(SecurityAction.LinkDemand, Name = "FullTrust")]
        public ModuleApp(string naam, string filePath, string fileName, LicentieID requiredLicentieID)
            : this(naam, filePath, fileName, true, new LicentieID[] { requiredLicentieID })
        {
        }

        [PermissionSet(SecurityAction.LinkDemand, Name = "FullTrust")]
        public ModuleApp(string naam, string filePath, string fileName)
            : this(naam, filePath, fileName, true, null)
        {
        }

        [PermissionSet(SecurityAction.LinkDemand, Name = "FullTrust")]
        public ModuleApp(string naam)
            : this(naam, null, null, false, null)
        {
        }

        [PermissionSet(SecurityAction.LinkDemand, Name = "FullTrust")]
        public ModuleApp(string naam, params LicentieID[] requiredLicentieIDs)
            :this(naam, null, null, false ,requiredLicentieIDs)
        {
        }
    }
}
