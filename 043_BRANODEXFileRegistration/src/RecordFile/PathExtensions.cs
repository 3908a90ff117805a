using System;
using System.IO;
using BRANODEX.Configuration;
using BRANODEX.ModelRegistratie;

namespace BRANODEX.File.RecordFile
{
    /// <summary>
    /// Path rules of the record file: where a relation's dossier folder is and how paths inside it are written.
    /// </summary>
    public static class PathExtensions
    {
        private static readonly char[] Separators = { '\\', '/' };

        /// <summary>
        /// The relation's folder in the digital dossier: [DigitaalDossier]\[ZoekCode].
        /// </summary>
        public static string DossierDirectoryPath(this Relatie relation)
        {
            if (relation == null) throw new ArgumentNullException(nameof(relation));

            return Path.Combine(ConfigService.Current.DigitaalDossier ?? "", relation.ZoekCode ?? "");
        }

        /// <summary>
        /// True when the path lies inside the base folder (case ignored); the folder itself is not inside itself.
        /// </summary>
        public static bool IsSubPathOf(this string path, string basePath)
        {
            if (string.IsNullOrEmpty(path) || string.IsNullOrEmpty(basePath)) return false;

            var folder = basePath.TrimEnd(Separators);
            return path.Length > folder.Length + 1 &&
                   path.StartsWith(folder, StringComparison.OrdinalIgnoreCase) &&
                   Array.IndexOf(Separators, path[folder.Length]) >= 0;
        }

        /// <summary>
        /// The part of the path after the base folder, starting with its separator ("\In\Brief.pdf"); a path
        /// outside the base folder is returned as it is.
        /// </summary>
        public static string RelativePathTo(this string path, string basePath)
        {
            if (path == null) throw new ArgumentNullException(nameof(path));

            return path.IsSubPathOf(basePath) ? path.Substring(basePath.TrimEnd(Separators).Length) : path;
        }

        public static string RemoveLeadingDirectorySeparator(this string path)
        {
            return path?.TrimStart(Separators);
        }
    }
}
