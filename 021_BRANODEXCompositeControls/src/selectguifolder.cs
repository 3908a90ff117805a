/*
 * Modal pickers for a dossier folder, a document type, a message action or a message subject. Each
 * window loads its candidates when it is constructed. Most windows also expose a search text whose
 * setter re-filters the list with a case-insensitive substring match and raises PropertyChanged so
 * bindings refresh. Confirm closes the window with DialogResult true, and its command is enabled
 * only once a selection exists. Cancel closes it with false. SelectDossierFolder instead builds a
 * folder tree from disk under the relation's dossier directory, creating that directory if it is
 * missing, and preselects the folder of an original file path.
 */
using Microsoft.Win32;

using BRANODEX.Configuration;
using BRANODEX.Controls;
using BRANODEX.Domain;
using BRANODEX.ModelRegistratie;
using Documenttype = BRANODEX.Domain.Documenttype;
using Relatie = BRANODEX.ModelRegistratie.Relatie;
using BRANODEX.Services;

using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.IO;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;

using Path = System.IO.Path;

namespace BRANODEX.CompositeControls
{
   /// <summary>
   /// Texts and flags for a question prompt: defaults for the title and three buttons, plus two
   /// optional check options that stay hidden unless ShowDoNotAsk or ShowAlwaysTheSame is set.
   /// </summary>
   public class QuestionProperties
   {
      public string Title { get; set; } = "Vraag";
      public string SubTitle { get; set; } = "";
      public string OkButtonText { get; set; } = "Ja";
      public string NokButtonText { get; set; } = "Nee";
      public string CancelButtonText { get; set; } = "Annuleren";
      public string DoNotAskText { get; set; } = "Niet meer vragen";
      public string AlwaysTheSame { get; set; } = "Altijd hetzelfde antwoord";
      public bool ShowDoNotAsk { get; set; }
      public bool ShowAlwaysTheSame { get; set; }
   }

   public partial class SelectNonEmptyDossierFolder : Window, System.ComponentModel.INotifyPropertyChanged
   {
      private Domain.Entities dbContext;
      private string currentFolder;

      /// <summary>
      /// The full sorted list loaded once in the constructor; filteredFolders is the subset
      /// currently matching Zoektekst.
      /// </summary>
      private List<string> folders;
      private List<string> filteredFolders;
      private string zoektekst = "";

      public string CurrentFolder { get => currentFolder; set { currentFolder = value; RaisePropertyChanged("CurrentFolder"); } }

      public string Zoektekst { get { return zoektekst; }
         // Assigning the current value returns early, so no re-filter or notification happens.
         set { if (value == zoektekst) return; zoektekst = value; FilteredFolders = ZoekFolders(); RaisePropertyChanged("Zoektekst"); } }

      public List<string> FilteredFolders { get => filteredFolders; set { filteredFolders = value; RaisePropertyChanged("FilteredFolders"); } }


      public ICommand ConfirmCommand { get; private set; }
      public ICommand CancelCommand { get; private set; }

      public SelectNonEmptyDossierFolder(int? relatieID, string zoektekst)
      {
         InitializeComponent();

         // CanExecute is re-evaluated by the command, so Confirm stays disabled while
         // CurrentFolder is null.
         ConfirmCommand = new RelayCommand(param => Confirm(), param => CurrentFolder != null);
         CancelCommand = new RelayCommand(param => Cancel());

         dbContext = Domain.Entities.CreateDbContext(ConfigService.Current.SqlConnectionString);

         Zoektekst = zoektekst;

         // Blank entries and any entry containing a colon are dropped before sorting
         // alphabetically.
         folders = LoadFolders(relatieID).Where(f=> { return !string.IsNullOrWhiteSpace(f)&& !f.Contains(":"); }).OrderBy(f => f).ToList(); ;

         FilteredFolders = ZoekFolders();
      }

      private List<string> LoadFolders(int? relatieID)
      {
         // Returns, per document, the part of Pad after the relation's ZoekCode and the character
         // that follows it. For example, Pad 'X\ABC\sub\f.pdf' with ZoekCode 'ABC' gives CHARINDEX
         // 3 and length 15, and RIGHT(Pad, 15-3-3) = 'sub\f.pdf'. A null or zero relatieID makes
         // the first condition true and covers every relation. The LIKE keeps only paths where
         // ZoekCode is followed by a backslash, and DISTINCT removes repeats.
         string query = $@"
SELECT DISTINCT RIGHT(Pad, LEN(Pad) - CHARINDEX(ZoekCode, Pad) - LEN(ZoekCode)) AS RelativePath
FROM tblDocs INNER JOIN tblNAW ON tblNAW.RelatieID = tblDocs.Rel_id 
WHERE 
({(relatieID.HasValue ? relatieID.Value : 0)} = 0 OR tblNAW.RelatieID = {(relatieID.HasValue ? relatieID.Value : 0)}) AND 
Pad like '{""}%' + tblNAW.ZoekCode + '\%'";

         // The single column is mapped straight to strings.
         return dbContext.Database.SqlQuery<string>(query).ToList();
      }
      private List<string> ZoekFolders()
      {
         // Null until the constructor has loaded folders.
         if (folders == null)
            return null;

         // An empty search text returns every folder; otherwise null or empty entries are excluded
         // and the rest must contain the text ignoring case.
         return folders.Where(f=>string.IsNullOrEmpty(Zoektekst) || (!string.IsNullOrEmpty(f) && f.Contains(Zoektekst, StringComparison.OrdinalIgnoreCase))).ToList();
      }

      private void Confirm()
      {
         DialogResult = true;
         Close();
      }

      private void Cancel()
      {
         DialogResult = false;
         Close();
      }

      public event System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
      protected void RaisePropertyChanged(string propertyName)
      {
         PropertyChanged?.Invoke(this, new System.ComponentModel.PropertyChangedEventArgs(propertyName));
      }
   }

   public partial class SelectDossierFolder : Window, System.ComponentModel.INotifyPropertyChanged
   {
      /// <summary>
      /// Root of the relation's dossier, set by LoadDossier; Folders and SplitFolder both read it.
      /// </summary>
      private DirectoryInfo directoryInfo;
      private List<DossierFolder> folders;
      private Relatie relatie;
      private string originalFilePath;
      public Relatie Relatie { get => relatie; set { relatie = value; RaisePropertyChanged("Relatie"); } }
      /// <summary>
      /// The file name and folder of originalFilePath; both are null when no original path was
      /// given.
      /// </summary>
      private string fileName { get { if (string.IsNullOrWhiteSpace(originalFilePath)) return null; else return Path.GetFileName(originalFilePath); } }
      private string originalFolder { get { if (string.IsNullOrWhiteSpace(originalFilePath)) return null; else return Path.GetDirectoryName(originalFilePath); } }
      /// <summary>
      /// The selected tree item when it is a DossierFolder; any other or no selection yields null.
      /// </summary>
      public DossierFolder CurrentFolder { get { if (treeviewDossier.SelectedItem == null) return null; else return treeviewDossier.SelectedItem as DossierFolder; } }

      /// <summary>
      /// Target path if the file were placed in the selected folder; null when there is no
      /// selection or no file name.
      /// </summary>
      private string currentFilePath
      {
         get
         {
            if ((CurrentFolder == null) || (string.IsNullOrWhiteSpace(fileName)))
               return null;

            return Path.Combine(CurrentFolder.Path, fileName);
         }
      }

      /// <summary>
      /// Built lazily on first read from the root's immediate subdirectories and cached afterwards,
      /// so later changes on disk are not reflected.
      /// </summary>
      public List<DossierFolder> Folders
      {
         get
         {
            if (folders == null)
            {
               folders = new List<DossierFolder>();
               foreach (DirectoryInfo subdir in directoryInfo.GetDirectories())
               {
                  var folder = new DossierFolder(subdir.FullName);
                  folders.Add(folder);
               }
            }

            return folders;
         }
      }

      public ICommand ConfirmCommand { get; private set; }
      public ICommand CancelCommand { get; private set; }

      /// <summary>
      /// The order matters: Relatie and originalFilePath must be set before LoadDossier and
      /// SelectFile read them, and SelectFile needs the directoryInfo that LoadDossier sets.
      /// </summary>
      public SelectDossierFolder(Relatie relatie, string originalFullPath)
      {
         InitializeComponent();

         CreateCommands();
         Relatie = relatie;
         originalFilePath = originalFullPath;

         LoadDossier();

         SelectFile();
      }

      private void CreateCommands()
      {
         ConfirmCommand = new RelayCommand(param => Confirm(), param => CanConfirm());
         CancelCommand = new RelayCommand(param => Cancel());
      }

      private void LoadDossier()
      {
         if (Relatie == null)
            return;

         // The dossier root is the configured DigitaalDossier folder plus the relation's ZoekCode.
         // When it does not exist, MaakDossier creates it using the relation's schema number.
         string dossierPath = $@"{ConfigService.Current.DigitaalDossier}\{Relatie.ZoekCode}";
         if (!Directory.Exists(dossierPath))
         {
            DataBase odbcDoos = new DataBase(ConfigService.Current.OdbcConnectionString);
            clsDigitaalDossier digiDossier = new clsDigitaalDossier();
            digiDossier.MaakDossier(odbcDoos, ConfigService.Current.DigitaalDossier, Relatie.ZoekCode, (int)Relatie.DossierSchemaNr, -1);
         }
         directoryInfo = new DirectoryInfo(dossierPath);
      }

      /// <summary>
      /// Example: root ...\ABC and original ...\ABC\Brieven\In\f.pdf. SplitFolder returns a stack
      /// with Brieven on top, then In, then f.pdf. Brieven is popped and matched against the
      /// top-level folders, and the remaining In and f.pdf go to DossierFolder.Select for the
      /// deeper levels.
      /// </summary>
      private void SelectFile()
      {
         Stack<string> folderPath = SplitFolder();
         string folderName = folderPath.Pop();

         // SingleOrDefault throws if more than one top-level folder has that Naam, and returns
         // null when none does, in which case nothing is selected.
         var folder = Folders.SingleOrDefault(s => s.Naam == folderName);
         if (folder == null)
            return;

         folder.Select(folderPath);
      }

      /// <summary>
      /// The file name is pushed first so it ends up at the bottom. Walking up stops at the dossier
      /// root, compared through ArePathsEqual. If the original folder is not under the root, the
      /// walk runs to the filesystem root and every segment is pushed.
      /// </summary>
      private Stack<string> SplitFolder()
      {
         Stack<string> folderPath = new Stack<string>();
         folderPath.Push(fileName);

         var originalFolderInfo = new DirectoryInfo(originalFolder);
         while (originalFolderInfo != null)
         {
            if (DossierFolder.ArePathsEqual(originalFolderInfo.FullName, directoryInfo.FullName))
               break;

            folderPath.Push(originalFolderInfo.Name);

            originalFolderInfo = originalFolderInfo.Parent;
         }
         return folderPath;
      }

      private void Confirm()
      {
         // The question is asked only when a same-named file already exists in the target. A No or
         // Cancel answer keeps the dialog open; any other answer closes it with DialogResult true.
         if (File.Exists(currentFilePath))
         {
            // CurrentFolder is rendered into the message through its string conversion.
            string text = $"Het bestand '{fileName}' bestaat al in de map {CurrentFolder}. \r\n\r\nWilt u het bestand overschrijven?";
            MessageBoxResult result = BRANODEX.CompositeControls.Show.Dialog.Question(text, this);
            if (result == MessageBoxResult.Cancel || result == MessageBoxResult.No)
               return;
         }

         DialogResult = true;
         Close();
      }

      /// <summary>
      /// Disabled with no selection or when the selected folder is the file's own folder, so a file
      /// cannot be confirmed back into where it already is.
      /// </summary>
      private bool CanConfirm()
      {
         if (CurrentFolder == null)
            return false;

         return !DossierFolder.ArePathsEqual(CurrentFolder.Path, originalFolder);
      }

      private void Cancel()
      {
         DialogResult = false;
         Close();
      }


      public event System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
      /// <summary>
      /// The name passed must match the property name exactly for WPF bindings to refresh.
      /// </summary>
      protected void RaisePropertyChanged(string propertyName)
      {
         PropertyChanged?.Invoke(this, new System.ComponentModel.PropertyChangedEventArgs(propertyName));
      }
   }

   public partial class SelectDocumenttype : Window, System.ComponentModel.INotifyPropertyChanged
   {
      private Domain.Entities dbContext;

      private List<Documenttype> documenttypen;
      private List<Documenttype> filteredDocumenttypen;
      private Documenttype documenttype;
      /// <summary>
      /// Starts empty so the first filter returns every document type.
      /// </summary>
      private string zoektekst = "";

      public List<Documenttype> FilteredDocumenttypen { get => filteredDocumenttypen; set { filteredDocumenttypen = value; RaisePropertyChanged("FilteredDocumenttypen"); } }
      public Documenttype Documenttype { get => documenttype; set { documenttype = value; RaisePropertyChanged("Documenttype"); } }

      public string Zoektekst
      {
         get { return zoektekst; }
         set { if (value == zoektekst) return; zoektekst = value; FilteredDocumenttypen = ZoekDocumenttypen(); RaisePropertyChanged("Zoektekst"); }
      }

      public ICommand ConfirmCommand { get; private set; }
      public ICommand CancelCommand { get; private set; }

      public SelectDocumenttype()
      {
         InitializeComponent();

         ConfirmCommand = new RelayCommand(param => Confirm(), param => Documenttype != null);
         CancelCommand = new RelayCommand(param => Cancel());

         dbContext = Domain.Entities.CreateDbContext(ConfigService.Current.SqlConnectionString);

         // Loaded once without change tracking and sorted by Naam. Unlike the folder picker, the
         // list exists before the first filter runs.
         documenttypen = dbContext.Documenttypen.AsNoTracking().OrderBy(p => p.Naam).ToList();

         FilteredDocumenttypen = ZoekDocumenttypen();
      }

      private List<Documenttype> ZoekDocumenttypen()
      {
         // With search text, types whose Naam is null or empty are excluded; the match ignores
         // case.
         return documenttypen.Where(o => string.IsNullOrEmpty(Zoektekst) || (!string.IsNullOrEmpty(o.Naam) && o.Naam.Contains(Zoektekst, StringComparison.OrdinalIgnoreCase))).ToList();
      }

      private void Confirm()
      {
         DialogResult = true;
         Close();
      }

      private void Cancel()
      {
         DialogResult = false;
         Close();
      }

      public event System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
      protected void RaisePropertyChanged(string propertyName)
      {
         PropertyChanged?.Invoke(this, new System.ComponentModel.PropertyChangedEventArgs(propertyName));
      }
   }

   public partial class SelectBerichtActie : Window, System.ComponentModel.INotifyPropertyChanged
   {
      private Domain.Entities dbContext;

      private List<BerichtActie> acties;
      private List<BerichtActie> filteredActies;
      private BerichtActie actie;
      /// <summary>
      /// Starts empty so the first filter returns every action.
      /// </summary>
      private string zoektekst = "";

      public List<BerichtActie> FilteredActies { get => filteredActies; set { filteredActies = value; RaisePropertyChanged("FilteredActies"); } }
      public BerichtActie Actie { get => actie; set { actie = value; RaisePropertyChanged("Actie"); } }

      public string Zoektekst
      {
         get { return zoektekst; }
         set { if (value == zoektekst) return; zoektekst = value; FilteredActies = ZoekActies(); RaisePropertyChanged("Zoektekst"); }
      }

      public ICommand ConfirmCommand { get; private set; }
      public ICommand CancelCommand { get; private set; }

      public SelectBerichtActie()
      {
         InitializeComponent();

         ConfirmCommand = new RelayCommand(param => Confirm(), param => Actie != null);
         CancelCommand = new RelayCommand(param => Cancel());

         dbContext = Domain.Entities.CreateDbContext(ConfigService.Current.SqlConnectionString);

         // Read-only snapshot of all actions, sorted by Naam; later database changes are not seen
         // while the window is open.
         acties = dbContext.BerichtActies.AsNoTracking().OrderBy(p => p.Naam).ToList();

         FilteredActies = ZoekActies();
      }

      private List<BerichtActie> ZoekActies()
      {
         // Same rule as the other pickers: an empty search keeps all, otherwise Naam must be
         // non-empty and contain the text ignoring case.
         return acties.Where(o => string.IsNullOrEmpty(Zoektekst) || (!string.IsNullOrEmpty(o.Naam) && o.Naam.Contains(Zoektekst, StringComparison.OrdinalIgnoreCase))).ToList();
      }

      private void Confirm()
      {
         DialogResult = true;
         Close();
      }

      private void Cancel()
      {
         DialogResult = false;
         Close();
      }

      public event System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
      protected void RaisePropertyChanged(string propertyName)
      {
         PropertyChanged?.Invoke(this, new System.ComponentModel.PropertyChangedEventArgs(propertyName));
      }
   }

   public partial class SelectBerichtOnderwerp : Window, System.ComponentModel.INotifyPropertyChanged
   {
      private Domain.Entities dbContext;

      private List<BerichtOnderwerp> onderwerpen;
      private List<BerichtOnderwerp> filteredOnderwerpen;
      private BerichtOnderwerp onderwerp;
      /// <summary>
      /// Starts empty so the first filter returns every subject.
      /// </summary>
      private string zoektekst = "";

      public List<BerichtOnderwerp> FilteredOnderwerpen { get => filteredOnderwerpen; set { filteredOnderwerpen = value; RaisePropertyChanged("FilteredOnderwerpen"); } }
      public BerichtOnderwerp Onderwerp { get => onderwerp; set { onderwerp = value; RaisePropertyChanged("Onderwerp"); } }

      public string Zoektekst
      {
         get { return zoektekst; }
         set { if (value == zoektekst) return; zoektekst = value; FilteredOnderwerpen = ZoekOnderwerpen(); RaisePropertyChanged("Zoektekst"); }
      }

      public ICommand ConfirmCommand { get; private set; }
      public ICommand CancelCommand { get; private set; }

      public SelectBerichtOnderwerp()
      {
         InitializeComponent();

         // Confirm is available only once a subject is selected.
         ConfirmCommand = new RelayCommand(param => Confirm(), param => Onderwerp != null);
         CancelCommand = new RelayCommand(param => Cancel());

         dbContext = Domain.Entities.CreateDbContext(ConfigService.Current.SqlConnectionString);

         // Read-only snapshot of all subjects, sorted by Naam.
         onderwerpen = dbContext.BerichtOnderwerpen.AsNoTracking().OrderBy(p => p.Naam).ToList();

         FilteredOnderwerpen = ZoekOnderwerpen();
      }

      private List<BerichtOnderwerp> ZoekOnderwerpen()
      {
         // An empty search keeps every subject; otherwise a case-insensitive substring match on a
         // non-empty Naam.
         return onderwerpen.Where(o => string.IsNullOrEmpty(Zoektekst) || (!string.IsNullOrEmpty(o.Naam) && o.Naam.Contains(Zoektekst, StringComparison.OrdinalIgnoreCase))).ToList();
      }

      private void Confirm()
      {
         DialogResult = true;
         Close();
      }

      private void Cancel()
      {
         DialogResult = false;
         Close();
      }

      public event System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
      protected void RaisePropertyChanged(string propertyName)
      {
         PropertyChanged?.Invoke(this, new System.ComponentModel.PropertyChangedEventArgs(propertyName));
      }
   }
}
