/*
 * Shows one invoice and its specification as PDF files in a dialog, and steps through a supplied
 * list of invoices. Assigning the Factuur property drives everything: it deletes the previous temp
 * files, loads print data through the billing service when missing, writes the PDF bytes to new
 * files in the configured temp folder and updates the title. The navigation commands just assign a
 * neighbouring list entry to that property. The host must call OnUnloaded when the view closes so
 * the last pair of temp files is removed.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Windows.Input;
using BusinessLogic;
using BRANODEX;
using BRANODEX.Configuration;
using BRANODEX.Domain;
using UserInterface.MVVM;

namespace UserInterface.ViewModels
{
    public class FactuurPrintViewModel : DialogViewModel
    {
        private Entities parentDbContext;

        private string factuurFilePath, specificatieFilePath;

        private List<Factuur> facturen;
        private Factuur factuur;

        /// <summary>
        /// Maps two viewer names to whether the PDF is shown inside the web browser view; exposed
        /// read-only for the view to bind to.
        /// </summary>
        private Dictionary<string, bool> pdfDisplayViews = new Dictionary<string, bool> { { "Adobe Reader", false }, { "Internet Explorer", true } };

        /// <summary>
        /// Backed by the user settings service rather than a field, so the choice persists across
        /// dialogs and sessions.
        /// </summary>
        public bool IsWebBrowserView
        {
            get => UserSettingsService.GetIsWebBrowserView();
            set
            {
                UserSettingsService.SaveIsWebBrowserView(value);
                RaisePropertyChanged("IsWebBrowserView");
            }
        }

        public string FactuurFilePath
        {
            get => factuurFilePath;
            set
            {
                factuurFilePath = value;
                RaisePropertyChanged("FactuurFilePath");
            }
        }

        public string SpecificatieFilePath
        {
            get => specificatieFilePath;
            set
            {
                specificatieFilePath = value;
                RaisePropertyChanged("SpecificatieFilePath");
            }
        }

        public Factuur Factuur
        {
            get => factuur;
            set
            {
                // Old files are removed first, while their paths are still known; the paths are
                // overwritten a few lines below.
                if (factuur != null)
                {
                    DeleteTempFile(FactuurFilePath);
                    DeleteTempFile(SpecificatieFilePath);
                }

                factuur = value;
                if (factuur != null)
                {
                    // If loading fails, an error is shown and Data can stay null; the temp-file
                    // helpers then return null paths, which disables the open commands.
                    if (Factuur.Data == null) LoadPrintData();

                    FactuurFilePath = CreateFactuurTempFile(Factuur);
                    SpecificatieFilePath = CreateSpecificatieTempFile(Factuur);
                }

                SetWindowTitle();
                RaisePropertyChanged("Factuur");
            }
        }

        public Dictionary<string, bool> PdfDisplayViews => pdfDisplayViews;

        public ICommand VorigeCommand { get; private set; }

        public ICommand VolgendeCommand { get; private set; }

        public ICommand OpenFactuurCommand { get; private set; }

        public ICommand OpenSpecificatieCommand { get; private set; }

        public FactuurPrintViewModel(Entities parentDbContext, Factuur factuur, List<Factuur> facturen)
        {
            this.parentDbContext = parentDbContext;
            this.facturen = facturen;

            IsReadOnly = true;
            IsOkCancel = false;
            InitialWidth = 800;
            InitialHeight = 700;
            Image = "pack://application:,,,/BRANODEX.Images;component/Dark/Factuur48.png";

            // Goes through the property setter so the first invoice's files are written and the
            // title is set during construction.
            Factuur = factuur;
        }

        protected override void CreateCommands()
        {
            // The enable checks compare references against the list ends, so the current invoice
            // must be an instance taken from the list.
            VorigeCommand = new RelayCommand(param => LoadVorigeFactuur(), param => Factuur != facturen.First());
            VolgendeCommand = new RelayCommand(param => LoadVolgendeFactuur(), param => Factuur != facturen.Last());

            OpenFactuurCommand = new RelayCommand(param => OpenFile(FactuurFilePath), param => !string.IsNullOrEmpty(FactuurFilePath));
            OpenSpecificatieCommand = new RelayCommand(param => OpenFile(SpecificatieFilePath), param => !string.IsNullOrEmpty(SpecificatieFilePath));
        }

        private void LoadVorigeFactuur()
        {
            // Example: with three invoices and the current one at index 2, this loads index 1; the
            // command is disabled at index 0.
            Factuur = facturen[facturen.IndexOf(Factuur) - 1];
        }

        private void LoadVolgendeFactuur()
        {
            Factuur = facturen[facturen.IndexOf(Factuur) + 1];
        }

        private void LoadPrintData()
        {
            var factuurService = FacturatieService.CreateService(parentDbContext) as FacturatieService;
            try
            {
                factuurService.LoadPrintData(factuur);
            }
            catch (Exception ex)
            {
                WindowService.Current.ShowErrorDialog(ex, "De factuur kan niet geladen worden.");
                return;
            }

            if (Factuur.Data == null || Factuur.Data.PdfData == null)
            {
                // When an invoice folder is configured but missing, the error names that folder;
                // any other missing PDF gets the generic message.
                if (factuurService.IsFactuurdossier && !Directory.Exists(factuurService.FactuurdossierPath))
                {
                    WindowService.Current.ShowErrorDialog(string.Format("{0}\r\n\r\nDe map die voor het factuurdossier in de instellingen is vastgelegd, bestaat niet:\r\n\r\n{1}",
                     "De factuur kan niet geladen worden.", factuurService.FactuurdossierPath));
                }
                else
                {
                    WindowService.Current.ShowErrorDialog("De factuur kan niet geladen worden.");
                }
            }
        }

        private void OpenFile(string filePath)
        {
            if (string.IsNullOrEmpty(filePath)) return;

            // Opening the PDF by file name lets the operating system start whichever program is
            // associated with the file type.
            var startInfo = new Process() { StartInfo = new ProcessStartInfo() { FileName = filePath } };
            startInfo.Start();
        }

        private void SetWindowTitle()
        {
            WindowTitle = string.Format("Factuur {0} - {1}", Factuur.Factuurnummer, Factuur.RelatieNaam);
        }

        public void OnUnloaded()
        {
            DeleteTempFile(FactuurFilePath);
            DeleteTempFile(SpecificatieFilePath);
        }

        private static string CreateFactuurTempFile(Factuur factuur)
        {
            if (factuur == null || factuur.Data == null || factuur.Data.PdfData == null) return null;

            // Example: invoice number A/12 becomes the file name Factuur A12.pdf, since the slash
            // is dropped by SanitizeFileName.
            return CreateTempFile(string.Format("Factuur {0}.pdf", factuur.Factuurnummer), factuur.Data.PdfData);
        }

        private static string CreateSpecificatieTempFile(Factuur factuur)
        {
            if (factuur == null || factuur.Data == null || factuur.Data.SpecificatiePdfData == null) return null;

            return CreateTempFile(string.Format("Factuurspecificatie {0}.pdf", factuur.Factuurnummer), factuur.Data.SpecificatiePdfData);
        }

        private static string CreateTempFile(string fileName, byte[] data)
        {
            if (data == null) return null;

            string filePath = Path.Combine(ConfigService.Current.TempPath, SanitizeFileName(fileName));
            // WriteAllBytes replaces any existing file of the same name, so reopening the same
            // invoice reuses its path.
            File.WriteAllBytes(filePath, data);

            return filePath;
        }

        private static void DeleteTempFile(string filePath)
        {
            if (string.IsNullOrEmpty(filePath)) return;

            File.Delete(filePath);
        }

        ///<summary>
        /// Verwijder tekens die niet gebruikt mogen worden in bestandsnamen (\/:*?"<>|) 
        ///</summary>
        private static string SanitizeFileName(string fileName)
        {
            // Removes every character the platform reports as invalid in file names, one character
            // at a time, keeping all others.
            return Path.GetInvalidFileNameChars().Aggregate(fileName, (current, c) => current.Replace(c.ToString(), string.Empty));
        }
    }
}
