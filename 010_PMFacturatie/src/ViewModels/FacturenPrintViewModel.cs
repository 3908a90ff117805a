using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Windows.Input;
using BRANODEX;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.BusinessLogic;
using PM_Facturatie.MVVM;

namespace PM_Facturatie.ViewModels
{
    /// <summary>
    /// Prints invoices as one PDF: the PDF of every invoice (a concept is rendered, a final
    /// invoice read from its archive) is merged into a temporary file, which can be opened,
    /// printed or saved. The file is deleted when the view is unloaded.
    /// </summary>
    public class FacturenPrintViewModel : DialogViewModel
    {
        private readonly List<Factuur> facturen;
        private readonly Entities parentDbContext;
        private bool? isSpecificatie = false;
        private string filePath;

        public FacturenPrintViewModel(IEnumerable<Factuur> facturen, Entities parentDbContext)
        {
            this.facturen = facturen.ToList();
            this.parentDbContext = parentDbContext;
            WindowTitle = "Facturen afdrukken";
            WindowSubTitle = string.Format("{0} factu(u)r(en)", this.facturen.Count);
            IsReadOnly = true;
            IsOkCancel = false;
            InitialWidth = 500;
            InitialHeight = 300;
        }

        public Dictionary<string, bool?> Afdrukopties { get; } = new Dictionary<string, bool?>
        {
            { "Facturen", false }, { "Specificaties", true }, { "Facturen en specificaties", null }
        };

        /// <summary>
        /// false: invoices only, true: specifications only, null: both.
        /// </summary>
        public bool? IsSpecificatie
        {
            get { return isSpecificatie; }
            set { isSpecificatie = value; RaisePropertyChanged(nameof(IsSpecificatie)); }
        }

        public string FilePath
        {
            get { return filePath; }
            private set { filePath = value; RaisePropertyChanged(nameof(FilePath)); }
        }

        public ICommand CreatePdfCommand { get; private set; }
        public ICommand OpenCommand { get; private set; }
        public ICommand PrintCommand { get; private set; }
        public ICommand SaveCommand { get; private set; }

        protected override void CreateCommands()
        {
            CreatePdfCommand = new RelayCommand(param => CreatePdf(), param => facturen.Any());
            OpenCommand = new RelayCommand(param => Start(null), param => FilePath != null);
            PrintCommand = new RelayCommand(param => Start("print"), param => FilePath != null);
            SaveCommand = new RelayCommand(param => Save(), param => FilePath != null);
            DefaultCommand = CreatePdfCommand;
        }

        /// <summary>
        /// Returns false, and leaves no file, when none of the invoices has a PDF of the chosen kind.
        /// </summary>
        public bool CreatePdf()
        {
            DeleteFile();
            var printData = facturen.Select(f => new FactuurService(f, parentDbContext).GetPrintData()).ToList();
            var path = TempFileService.CreateFilePath("Facturen.pdf");
            bool isCreated;
            using (var stream = File.Create(path))
            {
                isCreated = HelperService.MergeFacturen(stream, printData, IsSpecificatie);
            }
            if (!isCreated)
            {
                TempFileService.DeleteFile(path);
                WindowService.Current.ShowMessageDialog("Er zijn geen facturen om af te drukken.");
                return false;
            }
            FilePath = path;
            return true;
        }

        private void Start(string verb)
        {
            Process.Start(new ProcessStartInfo(FilePath) { Verb = verb ?? "", UseShellExecute = true });
        }

        private void Save()
        {
            var target = WindowService.Current.ShowSaveFileDialog("Facturen opslaan", "PDF-bestanden (*.pdf)|*.pdf");
            if (target == null) return;
            File.Copy(FilePath, target, true);
        }

        private void DeleteFile()
        {
            if (FilePath == null) return;
            TempFileService.DeleteFile(FilePath);
            FilePath = null;
        }

        public void OnUnloaded()
        {
            DeleteFile();
        }
    }
}
