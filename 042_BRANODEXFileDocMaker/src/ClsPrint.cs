using Microsoft.Office.Interop.Word;
using BRANODEX.Configuration;
using System;
using System.Data;
using System.Diagnostics;
using System.Drawing.Printing;

namespace BRANODEX.File.DocMaker
{
    /// <summary>
    /// Prints the Word documents of a batch (rows with Bestandspad and Bestandsnaam) through Word on the default printer.
    /// </summary>
    public class ClsPrintToWord
    {
        private readonly Miscelaneous PMmisc = new Miscelaneous();

        /// <summary>
        /// 0 when every document was printed, otherwise the number that failed.
        /// </summary>
        public int PrintDocuments(DataTable dtDocumenten)
        {
            var iFouten = 0;
            var objWord = new Application();
            try
            {
                foreach (DataRow drRow in dtDocumenten.Rows)
                {
                    try
                    {
                        var objDoc = objWord.Documents.Open(BatchBestand.GetPath(PMmisc, drRow), ReadOnly: true);
                        objDoc.PrintOut();
                        objDoc.Close(WdSaveOptions.wdDoNotSaveChanges);
                    }
                    catch (Exception)
                    {
                        iFouten++;
                    }
                }
            }
            finally
            {
                objWord.Quit();
            }

            return iFouten;
        }
    }

    /// <summary>
    /// Prints any file of a batch with the program Windows has for its type, on the chosen printer.
    /// </summary>
    public class ClsPrintAnyFile
    {
        private readonly Miscelaneous PMmisc = new Miscelaneous();

        public string GetDefaultPrinterName()
        {
            return new PrinterSettings().PrinterName;
        }

        /// <summary>
        /// 0 when every file was handed to its program, otherwise the number that failed.
        /// </summary>
        public int PrintAnyFile(DataTable dtDocumenten, string sPrinterName)
        {
            var iFouten = 0;
            foreach (DataRow drRow in dtDocumenten.Rows)
            {
                try
                {
                    var startInfo = new ProcessStartInfo(BatchBestand.GetPath(PMmisc, drRow))
                    {
                        Verb = "PrintTo",
                        Arguments = "\"" + sPrinterName + "\"",
                        UseShellExecute = true,
                        CreateNoWindow = true,
                        WindowStyle = ProcessWindowStyle.Hidden
                    };
                    Process.Start(startInfo);
                }
                catch (Exception)
                {
                    iFouten++;
                }
            }

            return iFouten;
        }
    }

    internal static class BatchBestand
    {
        /// <summary>
        /// The full path of a batch row's file; a path stored without the digital dossier root is completed.
        /// </summary>
        public static string GetPath(Miscelaneous PMmisc, DataRow drRow)
        {
            var sPad = drRow["Bestandspad"].ToString();
            var sNaam = drRow["Bestandsnaam"].ToString();
            var sDigDos = ConfigService.Current.DigitaalDossier ?? "";
            return sDigDos.Length > 0 && sPad.Contains(sDigDos) ? sPad + "\\" + sNaam : PMmisc.SCreateFullFilePath(sPad, sNaam);
        }
    }
}
