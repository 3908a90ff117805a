/*
 * Shows one invoice at a time from a list the caller passes in, and writes its invoice and
 * specification PDFs to temporary files that the view or an outside program can open. Setting
 * Factuur does most of the work: it deletes the previous invoice's temp files, loads print data
 * through FactuurverwerkingService on the caller's context, writes new temp files, warns when PDF
 * data is missing, and updates the window title and icon. The previous and next commands move
 * through the list by reassigning Factuur, so each step repeats that cycle. OnUnloaded removes the
 * last temp files and keeps retrying while a file is locked.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;
using System.Windows.Input;
using BRANODEX;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.BusinessLogic;
using PM_Facturatie.MVVM;
using Process = System.Diagnostics.Process;

namespace PM_Facturatie.ViewModels
{
    public class FactuurViewModel : DialogViewModel
    {
        #region Fields

        /// <summary>
        /// Context handed in by the caller and passed to a new FactuurverwerkingService each time
        /// Factuur changes.
        /// </summary>
        private BRANODEX.Facturatie.Domain.Entities parentDbContext;

        // bestanden voor websiteview
        private string factuurFilePath;
        private string specificatieFilePath;

        // bestanden voor panelview
        private readonly List<Factuur> _facturen; // alle facturen in huidige selectie: per factuur kunnen we dan naar volgende/vorige
        private Factuur _factuur; // huidige factuur
        /// <summary>
        /// Cached result of AdobePdfService.GetPdfDisplayViews, filled on the first read of
        /// PdfDisplayViews.
        /// </summary>
        private Dictionary<string, bool> pdfDisplayViews;

        #endregion

        #region Properties

        public bool IsWebBrowserView
        {
            // No field backs this value: it is read from and written to UserSettingsService.
            get { return UserSettingsService.GetIsWebBrowserView(); }
            set
            {
                UserSettingsService.SaveIsWebBrowserView(value);
                RaisePropertyChanged("IsWebBrowserView");
            }
        }

        public string FactuurFilePath
        {
            get { return factuurFilePath; }
            set
            {
                factuurFilePath = value;
                RaisePropertyChanged("FactuurFilePath");
            }
        }

        public string SpecificatieFilePath
        {
            get { return specificatieFilePath; }
            set
            {
                specificatieFilePath = value;
                RaisePropertyChanged("SpecificatieFilePath");
            }
        }

        public Factuur Factuur
        {
            get { return _factuur; }
            // The old paths must be deleted before they are overwritten below, otherwise the
            // previous invoice's temp files would be left behind.
            set
            {
                // ruim eerst de eventuele eerder gebufferde bestanden op 
                if (_factuur != null)
                {
                    // bestanden voor de websiteview
                    if (File.Exists(FactuurFilePath))
                    {
                        TempFileService.DeleteFile(FactuurFilePath);
                    }

                    if (File.Exists(SpecificatieFilePath))
                    {
                        TempFileService.DeleteFile(SpecificatieFilePath);
                    }
                }

                _factuur = value;
                if (_factuur != null)
                {
                    // haal de benodigde factuurgegevens op
                    FactuurverwerkingService service = new FactuurverwerkingService(parentDbContext);
                    // LoadPrintData takes a list, so a one-element list loads print data for only
                    // the current invoice.
                    List<Factuur> verwerkfacturen = new List<Factuur>();
                    verwerkfacturen.Add(_factuur);
                    // If print data cannot be loaded the method returns early: the paths are
                    // cleared and no change of Factuur is raised.
                    if (!service.LoadPrintData(verwerkfacturen))
                    {
                        this.FactuurFilePath = null;
                        this.SpecificatieFilePath = null;
                        return;
                    }

                    // The files are created before the missing-data check below, and that check
                    // only warns, so the invoice is still shown.
                    this.FactuurFilePath = TempFileService.CreatePrintFactuurFile(_factuur);
                    this.SpecificatieFilePath = TempFileService.CreatePrintSpecificatieFile(_factuur);

                    bool factuurOntbreekt = (_factuur.PrintPdfData == null);
                    // A specification counts as missing only when the invoice is marked as having
                    // one; with HeeftSpecificatie false and no specification data, no warning is
                    // given.
                    bool specificatieOntbreekt = (_factuur.HeeftSpecificatie && _factuur.PrintSpecificatiePdfData == null);

                    if (factuurOntbreekt || specificatieOntbreekt)
                    {
                        // Bij archief-facturen kunnen de Pdf-data leeg zijn. In dat geval komt bij openen deze melding.
                        StringBuilder sb = new StringBuilder("Uw factuurdossier is niet volledig.\r\n\r\nVan factuurnummer ");
                        sb.Append(_factuur.Referentie);
                        sb.Append(" ");
                        // Example: invoice data is present and specification data is absent, so
                        // the first two branches are skipped and only the specification is
                        // reported.
                        if (factuurOntbreekt & specificatieOntbreekt)
                        {
                            sb.Append("ontbreken zowel de factuur als de specificatie.");
                        }
                        else if (factuurOntbreekt)
                        {
                            sb.Append("ontbreekt de factuur.");
                        }
                        else
                        {
                            sb.Append("ontbreekt de specificatie.");
                        }
                        WindowService.Current.ShowErrorDialog(sb.ToString());
                    }

                    // Title, subtitle and icon change only for a non-null invoice; setting Factuur
                    // to null keeps the previous ones.
                    WindowTitle = string.Format(@"{0} - {1}", _factuur.WindowTitle, _factuur.Relatie);
                    WindowSubTitle = _factuur.Entiteit.Naam;
                    Image = _factuur.Factuurtype == Factuurtype.Afspraak 
                        ? @"pack://application:,,,/PM.Images;component/Dark/Afspraakfactuur16.png" 
                        : @"pack://application:,,,/PM.Images;component/Dark/Factuur16.png";
                }

                OnPropertyChanged("Factuur");
            }
        }

        public Dictionary<string, bool> PdfDisplayViews
        {
            get
            {
                if (pdfDisplayViews == null)
                {
                    pdfDisplayViews = AdobePdfService.GetPdfDisplayViews();
                }

                return pdfDisplayViews;
            }
        }


        public ICommand VorigeCommand { get; private set; }

        public ICommand VolgendeCommand { get; private set; }

        public ICommand OpenFactuurCommand { get; private set; }

        public ICommand OpenSpecificatieCommand { get; private set; }

        #endregion

        #region Constructors

        public FactuurViewModel(BRANODEX.Facturatie.Domain.Entities parentDbContext, Factuur factuur, List<Factuur> facturen)
        {
            this.parentDbContext = parentDbContext;

            // onderstaande facturen dienen gepagineerd te worden, dus gebufferd te worden: open steeds afzonderlijk maar
            // verwerk met de actuele instantie van dbcontext
            _facturen = facturen;

            IsReadOnly = true;
            IsOkCancel = false;
            InitialWidth = 800;
            InitialHeight = 700;

            // This goes through the property setter, so the first invoice gets its print data,
            // temp files and title here; _factuur is still null, so nothing is deleted first.
            Factuur = factuur; // initialiseer de een voor een te printen/preview-en facturen
        }

        #endregion

        #region Methods

        protected override void CreateCommands()
        {
            // Enabled unless the current invoice is the first entry of _facturen, which must hold
            // at least one invoice; LoadVorigeFactuur relies on this so it never reads index -1.
            VorigeCommand = new RelayCommand(param =>
            {
                LoadVorigeFactuur();
            },
            param => 
            { 
                return (Factuur != _facturen.First());
            });

            // Mirrors VorigeCommand: disabled on the last entry, so that index + 1 in
            // LoadVolgendeFactuur stays inside the list.
            VolgendeCommand = new RelayCommand(param =>
            {
                LoadVolgendeFactuur();
            },
            param =>
            {
                return (Factuur != _facturen.Last());
            });

            OpenFactuurCommand = new RelayCommand(param =>
            {
                OpenFile(FactuurFilePath);
            },
            param =>
            {
                // Stays disabled after a failed print-data load, because the Factuur setter clears
                // the paths in that case.
                return (!string.IsNullOrEmpty(FactuurFilePath));
            });

            OpenSpecificatieCommand = new RelayCommand(param =>
            {
                OpenFile(SpecificatieFilePath);
            },
            param =>
            {
                return (Factuur.HeeftSpecificatie && !string.IsNullOrEmpty(SpecificatieFilePath));
            });
        }

        private void LoadVorigeFactuur()
        {
            // Example: with three invoices and the current one at index 1, this assigns index 0,
            // after which VorigeCommand is disabled; assigning through Factuur also cleans up the
            // old temp files.
            int currentIndex = _facturen.IndexOf(Factuur);
            Factuur = _facturen[currentIndex - 1];
        }

        private void LoadVolgendeFactuur()
        {
            int currentIndex = _facturen.IndexOf(Factuur);
            Factuur = _facturen[currentIndex + 1];
        }

        private void OpenFile(string filePath)
        {
            if (string.IsNullOrEmpty(filePath))
            {
                return;
            }
            // The temp file path is used as the process file name, so the file opens in another
            // program, which may keep it locked until OnUnloaded tries to delete it.
            Process process = new Process();
            process.StartInfo.FileName = filePath;
            process.Start();
        }

        public void OnUnloaded()
        {
            // The loop ends only when both deletions pass without an IOException. After each
            // failure the user is told to close the file elsewhere, and the deletion is tried
            // again; other exception types are not caught here.
            bool isDeleted = false;
            do
            {
                try
                {
                    // het bestand is eventueel nog geopend in de AdobeReader om te printen
                    if (File.Exists(FactuurFilePath))
                    {
                        TempFileService.DeleteFile(FactuurFilePath);
                    }

                    if (File.Exists(SpecificatieFilePath))
                    {
                        TempFileService.DeleteFile(SpecificatieFilePath);
                    }

                    isDeleted = true;
                }
                catch (IOException ex)
                {
                    string warningMessage = "Het is niet gelukt het tijdelijke bestand te verwijderen:" +
                       "\r\n\r\n" + ex.Message +
                       " " +
                       "\r\n\r\nZorg er eerst voor dat het bestand in het andere programma gesloten wordt alvorens u dit scherm kunt verlaten. Klik daarna op Sluiten.";
                    WindowService.Current.ShowMessageDialog(warningMessage);
                }
            } while (!isDeleted);
        }

        #endregion
    }
}
