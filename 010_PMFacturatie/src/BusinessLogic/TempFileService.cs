/*
 * Writes invoice PDFs, specifications and e-mail templates as files in the configured temp folder
 * and returns their full paths. Each Create…File helper picks the bytes and builds a file name,
 * CreateFile writes them, and CreateFilePath strips invalid file-name characters before joining
 * the name to ConfigService.Current.TempPath. A helper returns null when there is nothing to
 * write, so callers must check the path for null.
 */
using System;
using System.IO;
using System.Linq;
using BRANODEX.Configuration;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.Resources;

namespace PM_Facturatie.BusinessLogic
{
    public static class TempFileService
    {
        public static string CreatePrintFactuurFile(Factuur factuur)
        {
            if (factuur == null)
            {
                throw new ArgumentNullException(nameof(factuur));
            }

            if (factuur.PrintPdfData == null)
            {
                return null;
            }

            // Print files use the relation's Zoekcode and the print PDF data, while the e-mail
            // variants below use the relation's Naam and Data. A file with the same name is
            // overwritten.
            return CreateFile($"Factuur {factuur.Relatie.Zoekcode} {factuur.Referentie}.pdf", factuur.PrintPdfData);
        }

        public static string CreatePrintSpecificatieFile(Factuur factuur)
        {
            if (factuur == null)
            {
                throw new ArgumentNullException(nameof(factuur));
            }

            // No file is written when the invoice has no specification, even if specification data
            // exists.
            if (!factuur.HeeftSpecificatie || factuur.PrintSpecificatiePdfData == null)
            {
                return null;
            }

            return CreateFile($"Factuurspecificatie {factuur.Relatie.Zoekcode} {factuur.Referentie}.pdf", factuur.PrintSpecificatiePdfData);
        }
        public static string CreateEmailFactuurFile(Factuur factuur)
        {
            if (factuur == null)
            {
                throw new ArgumentNullException(nameof(factuur));
            }
            if (factuur.Data.PdfData == null)
            {
                return null;
            }

            return CreateFile($"Factuur {factuur.Relatie.Naam} {factuur.Referentie}.pdf", factuur.Data.PdfData);
        }

        public static string CreateEmailSpecificatieFile(Factuur factuur)
        {
            if (factuur == null)
            {
                throw new ArgumentNullException(nameof(factuur));
            }
            if (!factuur.HeeftSpecificatie || factuur.Data.SpecificatiePdfData == null)
            {
                return null;
            }
            return CreateFile($"Factuurspecificatie {factuur.Relatie.Naam} {factuur.Referentie}.pdf", factuur.Data.SpecificatiePdfData);
        }

        public static string CreateEmailSjabloonFile(FactuurEmailsjabloon emailsjabloon)
        {
            if (emailsjabloon == null)
            {
                throw new ArgumentNullException(nameof(emailsjabloon));
            }

            if (emailsjabloon.Data == null)
            {
                return null;
            }

            return CreateFile($"{emailsjabloon.Naam}.oft", emailsjabloon.Data);
        }

        /// <summary>
        /// Null data returns null rather than throwing, unlike the string overload. An empty array
        /// still writes an empty file.
        /// </summary>
        public static string CreateFile(string fileName, byte[] data)
        {
            if (data == null)
            {
                return null;
            }

            string fullPath = CreateFilePath(fileName);

            File.WriteAllBytes(fullPath, data);

            return fullPath;
        }

        /// <summary>
        /// Throws on null or empty text, and File.WriteAllText overwrites any existing file.
        /// </summary>
        public static string CreateFile(string fileName, string data)
        {
            if (String.IsNullOrEmpty(fileName))
            {
                throw new ArgumentException(string.Format(ErrorMessages.ArgumentNullOrEmpty, nameof(fileName)));
            }

            if (String.IsNullOrEmpty(data))
            {
                throw new ArgumentException(string.Format(ErrorMessages.ArgumentNullOrEmpty, nameof(data)));
            }

            string fullPath = CreateFilePath(fileName);
            File.WriteAllText(fullPath, data);

            return fullPath;
        }

        public static string CreateFilePath(string fileName)
        {
            if (string.IsNullOrEmpty(fileName))
            {
                throw new ArgumentException(String.Format(ErrorMessages.ArgumentNullOrEmpty, nameof(fileName)));
            }

            // The name is reduced before combining, so 'Factuur A/B 1.pdf' becomes 'Factuur AB
            // 1.pdf'.
            string basePath = ConfigService.Current.TempPath;
            string sanitizedFileName = SanitizeFileName(fileName);

            // Combine with base path
            return Path.Combine(basePath, sanitizedFileName);
        }

        public static void DeleteFile(string filePath)
        {
            if (string.IsNullOrEmpty(filePath))
            {
                throw new ArgumentException(String.Format(ErrorMessages.ArgumentNullOrEmpty, nameof(filePath)));
            }

            // File.Delete does not throw when the file is absent; it throws only when the path is
            // invalid or the file cannot be removed.
            File.Delete(filePath);
        }

        private static string SanitizeFileName(string fileName)
        {
            if (string.IsNullOrEmpty(fileName))
            {
                throw new ArgumentException(String.Format(ErrorMessages.ArgumentNullOrEmpty, nameof(fileName)));
            }
            // Each invalid character is removed by one Replace pass over the running string.
            return Path
                .GetInvalidFileNameChars()
                .Aggregate(fileName, (current, c) => current.Replace(c.ToString(), String.Empty));
        }
    }
}
