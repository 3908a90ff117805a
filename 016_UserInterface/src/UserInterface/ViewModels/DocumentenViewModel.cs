using BusinessLogic;
using BRANODEX;
using BRANODEX.Domain;
using BRANODEX.File.DocMaker;
using BRANODEX.Services;
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.IO;
using System.Linq;
using System.Windows.Input;
using UserInterface.MVVM;

namespace UserInterface.ViewModels
{
    /// <summary>
    /// Zoeken en filteren van de documenten
    /// </summary>
    public class DocumentenViewModel : SubViewModel
    {
        /// <summary>
        /// An empty search text matches every document in ZoekDocumenten.
        /// </summary>
        string _zoektekst = "";
        /// <summary>
        /// All three post filters start true, so by default no post category is left out.
        /// </summary>
        bool _postIn = true;
        bool _postUit = true;
        bool _zonderPost = true;

        DateTime? _startdatum;
        DateTime? _einddatum;

        Relatie _relatie;
        string _jaarcode;
        string _referentie;
        string _trefwoord;
        string _folder;
        bool _relatieEnabled = true;

        List<Document> documenten;
        List<Document> _filteredDocumenten;
        List<DocTrefwoord> _trefwoorden;

        /// <summary>  
        /// Bestand die ingeladen is
        /// </summary>       
        private Document _currentDocument = null;

        public Document CurrentDocument
        {
            get
            {
                return this._currentDocument;
            }
            set
            {
                this._currentDocument = value;
                RaisePropertyChanged(nameof(this.CurrentDocument));
            }

        }

        /// <summary>  
        /// De de referenties van de documenten wordt gefilterd op de invulling van het zoekveld.
        /// Eerdere documenten filteren ook op de datum waartussen gezocht moet worden.
        /// </summary>       
        public string Zoektekst
        {
            get { return this._zoektekst; }
            set
            {
                // The search text only filters the loaded list in memory; it never queries the
                // database again.
                if (value == this._zoektekst)
                    return;

                this._zoektekst = value;

                this.FilteredDocumenten = this.ZoekDocumenten();

                RaisePropertyChanged(nameof(this.Zoektekst));
            }
        }

        /// <summary>  
        /// De startdatum waartussen gezocht moet worden in het veld datum en afzend-datum van de documenten
        /// </summary>       
        public DateTime? Startdatum
        {
            get
            {
                return this._startdatum;
            }
            set
            {
                if (value == this._startdatum)
                    return;

                this._startdatum = value;
                // Setting only a start date also sets the end date to the same day, so a single
                // day is searched; the Einddatum setter then refilters, so no second filter is run
                // here.
                if (value != null && this.Einddatum == null)
                    this.Einddatum = value;
                else
                    this.FilteredDocumenten = this.ZoekDocumenten();

                RaisePropertyChanged(nameof(this.Startdatum));
            }
        }

        /// <summary>  
        /// De einddatum waartussen gezocht moet worden in het veld datum en afzend-datum van de documenten
        /// </summary>       
        public DateTime? Einddatum
        {
            get
            {
                return this._einddatum;
            }
            set
            {
                if (value == this._einddatum)
                    return;

                this._einddatum = value;
                this.FilteredDocumenten = this.ZoekDocumenten();

                RaisePropertyChanged(nameof(this.Einddatum));
            }
        }

        /// <summary>  
        /// De referenties van de documenten worden gefilterd op de relatie
        /// </summary>       
        public Relatie Relatie
        {
            get
            {
                return this._relatie;
            }
            set
            {
                // Relation, year code, reference, keyword and folder go to the database query
                // through LoadData, while dates and search text only filter the result in memory.
                this._relatie = value;
                this.LoadData();

                RaisePropertyChanged(nameof(this.Relatie));
            }
        }

        /// <summary>  
        /// De referenties van de documenten worden gefilterd op het jaarcode
        /// </summary>       
        public string Jaarcode
        {
            get
            {
                return this._jaarcode;
            }
            set
            {
                this._jaarcode = value;
                this.LoadData();

                RaisePropertyChanged(nameof(this.Jaarcode));
            }
        }

        /// <summary>  
        /// De documenten worden gefilterd op het onderwerp
        /// </summary>       
        public string Referentie
        {
            get
            {
                return this._referentie;
            }
            set
            {
                this._referentie = value;
                this.LoadData();

                RaisePropertyChanged(nameof(this.Referentie));
            }
        }

        /// <summary>  
        /// De documenten worden gefilterd op de trefwoorden
        /// </summary>       
        public string Trefwoord
        {
            get
            {
                return this._trefwoord;
            }
            set
            {
                this._trefwoord = value;
                this.LoadData();

                RaisePropertyChanged(nameof(this.Trefwoord));
            }
        }

        /// <summary>  
        /// De documenten worden gefilterd op het relatiedossier
        /// </summary>       
        public string Folder
        {
            get
            {
                return this._folder;
            }
            set
            {
                this._folder = value;
                this.LoadData();

                RaisePropertyChanged(nameof(this.Folder));
            }
        }

        /// <summary>  
        /// De documenten worden gefilterd op documenten die gepost zijn en welke opmerking bij een afzender-datum tot gevolg heeft
        /// </summary>       
        public bool IsPostIn
        {
            get
            {
                return this._postIn;
            }
            set
            {
                // The unchanged-value check avoids a database reload when the binding writes the
                // same value back.
                if (value == _postIn)
                    return;

                this._postIn = value;
                this.LoadData();

                RaisePropertyChanged(nameof(this.IsPostIn));
            }
        }

        /// <summary>  
        /// De documenten worden gefilterd op postuitgaande documenten. Heeft enkel tot gevolg voor documenten met een datum als er tevens wordt gefilterd op de afzender-datum
        /// </summary>       
        public bool IsPostUit
        {
            get
            {
                return this._postUit;
            }
            set
            {
                if (value == _postUit)
                    return;

                this._postUit = value;
                this.LoadData();

                RaisePropertyChanged(nameof(this.IsPostUit));
            }
        }

        /// <summary>  
        /// De documenten worden gefilterd op niet gepost documenten. Heeft enkel tot gevolg voor documenten met een datum als er tevens wordt gefilterd op de afzender-datum
        /// </summary>       
        public bool IsZonderPost
        {
            get
            {
                return this._zonderPost;
            }
            set
            {
                if (value == _zonderPost)
                    return;

                this._zonderPost = value;
                this.LoadData();

                RaisePropertyChanged(nameof(this.IsZonderPost));
            }
        }

        /// <summary>
        /// Relatie selecteerbaar als optie
        /// </summary>
        public bool IsRelatieEnabled
        {
            get
            {
                return this._relatieEnabled;
            }
            set
            {
                this._relatieEnabled = value;
                RaisePropertyChanged(nameof(IsRelatieEnabled));
            }
        }

        /// <summary>  
        /// De documenten die gefilterd zijn aan de hand van de filters
        /// </summary>       
        public List<Document> FilteredDocumenten
        {
            get
            {
                return this._filteredDocumenten;
            }
            set
            {
                this._filteredDocumenten = value;
                RaisePropertyChanged(nameof(this.FilteredDocumenten));
            }
        }

        /// <summary>
        /// De lijst met opties op basis waarvan kan worden gefilterd
        /// </summary>
        public List<DocTrefwoord> Trefwoorden
        {
            get
            {
                // The keywords are read once, without tracking, and kept for the lifetime of this
                // view model.
                if (this._trefwoorden == null)
                {
                    this._trefwoorden = this.parentDbContext.DocTrefwoorden
                        .AsNoTracking()
                        .OrderBy(t => t.Naam)
                        .ToList();
                }
                return this._trefwoorden;
            }
        }

        /// <summary>
        /// Selecteert een relatie waarop gefilterd wordt bij de referenties
        /// </summary>
        public ICommand SelectRelatieCommand { get; private set; }

        /// <summary>
        /// Verwijdert de geselecteerde eerder geselecteerde relatie
        /// </summary>
        public ICommand ClearRelatieCommand { get; private set; }

        /// <summary>
        /// Selecteert de folder waarop gefilterd wordt bij de referenties
        /// </summary>
        public ICommand SelectFolderCommand { get; private set; }

        /// <summary>
        /// Verwijdert de geselecteerde eerder geselecteerde folder
        /// </summary>
        public ICommand ClearFolderCommand { get; private set; }

        /// <summary>
        /// Wijzigt de registratie attributen van een document
        /// </summary>
        public ICommand EditRegistratieCommand { get; private set; }

        /// <summary>
        /// Open document
        /// - Gebruik Word, Excel, Acrobach etc. voor gelinkeerde programma's.
        /// </summary>
        public ICommand SelectDocumentCommand { get; private set; }

        readonly string SDigDos = BRANODEX.Configuration.ConfigService.Current.DigitaalDossier;
        readonly ClsDocMakerGeneral clsDocmanagement = new ClsDocMakerGeneral();
        readonly Miscelaneous PMmisc = new Miscelaneous();
        
        private const string FileNotFoundMessage = "\r\nHet gekoppelde document is niet gevonden:\r\n \r\n{0}";

        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="parentViewModel">De bovenliggende view model</param>
        public DocumentenViewModel(ViewModel parentViewModel) : base(parentViewModel)
        {
        }

        /// <summary>
        /// Maakt de commando's aan voor het wijzigen van de selectieopties
        /// </summary>
        protected override void CreateCommands()
        {
            this.SelectRelatieCommand = new RelayCommand(parameter => this.SelectRelatie());
            this.ClearRelatieCommand = new RelayCommand(parameter => this.Relatie = null, parameter => this.Relatie != null);
            this.SelectFolderCommand = new RelayCommand(parameter => this.SelectFolder());
            // Clearing also sets Folder to null, which reloads the documents without a folder
            // filter.
            this.ClearFolderCommand = new RelayCommand(parameter => this.Folder = null, parameter => !string.IsNullOrEmpty(this.Folder));
            this.EditRegistratieCommand = new RelayCommand(parameter => this.EditRegistratie(parameter as Document), parameter => CanEditRegistratie(parameter as Document));
            this.SelectDocumentCommand = new RelayCommand(parameter => this.SelectDocument(parameter as Document));
        }

        /// <summary>
        /// Laadt de documenten met de hand van de opgegeven filters
        /// </summary>
        private void LoadData()
        {
            if (!this.IsActive)
                return;

            var service = new DocumentService(this.parentDbContext);

            this.documenten = service.GetDocumenten(this.Relatie, this.IsPostIn, this.IsPostUit, this.IsZonderPost, this.Jaarcode, this.Trefwoord, this.Referentie, this.Folder);
            
            this.FilteredDocumenten = this.ZoekDocumenten();
        }

        /// <summary>
        /// Selecteert een dialoog met een van te voren op relatie gefilterde bestandslijst om een folder te selecteren
        /// </summary>
        private void SelectFolder()
        {
            // An empty or null result means the selection was cancelled, and the current folder
            // stays in place.
            string folder = WindowService.Current.SelectNonEmptyDossierFolder(this.Relatie, this.Folder);
            if (string.IsNullOrEmpty(folder))
                return;
            this.Folder = folder;
        }

        /// <summary>
        /// Wijzigt de attributen die het document volledig in Progress PM&U identificeert
        /// </summary>
        /// <param name="document">Het bestand die gewijzigd moet worden</param>
        private void EditRegistratie(Document document)
        {
            if (document == null)
                return;

            string vBestPath = document.Path;
            // A stored path outside the configured digital dossier is rebuilt from its folder and
            // file name, so files still open after the dossier has moved.
            if (!vBestPath.Contains(this.SDigDos)) // Bij verplaatsing van dig-dos check op aanpassing vBestPath
            {
                string vPathMapIs = Path.GetDirectoryName(vBestPath);
                string vBestandsNaam = Path.GetFileName(vBestPath);
                vBestPath = PMmisc.SCreateFullFilePath(vPathMapIs, vBestandsNaam);
            }

            // The registration dialog is not opened for a missing file; the message shows the
            // rebuilt path, not the stored one.
            if (!File.Exists(vBestPath))
            {
                WindowService.Current.ShowMessageDialog(String.Format(FileNotFoundMessage, vBestPath));
                return;
            }

            var dialogViewModel = new DocumentRegistrationDialogViewModel();
            dialogViewModel.DialogConfirmed += DocumentRegistration_DialogConfirmed;
            // The dialog loads the document by ID itself, so its edits do not act on the instance
            // shown in the list.
            dialogViewModel.DocumentRegistration.Document.LoadCommand.Execute(document.ID);
            WindowService.Current.ShowDialog(dialogViewModel);


            // ShowDialog blocks, so this runs after the dialog closes, whether confirmed or not,
            // and rereads the document to show any saved change.
            var service = new DocumentService(this.parentDbContext);
            var currentDocument= service.GetDocument(document.ID);
            if(currentDocument == null)
            {
                return;
            }
            var filteredDocuments = this.FilteredDocumenten.ToList();
            // The lookup uses the old instance that was passed in; if it was filtered out
            // meanwhile, the list is left as it was.
            int index = FilteredDocumenten.IndexOf(document);
            if(index == -1)
            {
                // not in filtered list
                return;
            }
            filteredDocuments[index] = currentDocument;
            // A new list is assigned instead of changing the old one, so the property change is
            // raised and the binding refreshes the row.
            this.FilteredDocumenten = filteredDocuments;
            this.CurrentDocument = currentDocument;

        }

        /// <summary>
        /// Slaat direct alle nieuwe gegevens op zodat ze niet eerst geannuleerd kunnen worden.
        /// Tevens wijzigt het document de gekoppelde gegevens zoals het bestandsnaam a.d.h.v. de nieuwe gegevens.
        /// </summary>
        /// <param name="sender">De view model zelf</param>
        /// <param name="eventArgs"></param>
        private void DocumentRegistration_DialogConfirmed(object sender, EventArgs eventArgs)
        {
            // The check throws when the sender is not the registration dialog, rather than acting
            // on a null view model.
            var viewModel = sender as DocumentRegistrationDialogViewModel ?? throw new ArgumentNullException(nameof(sender));

            // Saving on confirm makes the change final at once; the registration is not kept
            // pending in the parent context until later.
            viewModel.DocumentRegistration.SaveCommand.Execute(null);
        }

        /// <summary>
        /// Kijkt of het commando mogelijk is om uit te voeren.
        /// </summary>
        /// <param name="document">Het geselecteerde document</param>
        /// <returns>Wordt het commando in de interface mogelijk gemaakt</returns>
        protected bool CanEditRegistratie(Document document)
        {
            // Only the user's right to edit documents counts; the document argument is not
            // checked.
            return AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.EditDocument);
        }

        /// <summary>
        /// Opent het geselecteerde document met het standaard programma van de Windows gebruiker
        /// </summary>
        /// <param name="document"></param>
        private void SelectDocument(Document document)
        {
            if (document == null)
                return;

            clsDocmanagement.OpenBestand(document.Path);
        }

        private void SelectRelatie()
        {
            var dialogViewModel = new RelatieSelectViewModel();
            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                dialogViewModel = sender as RelatieSelectViewModel;
                this.Relatie = dialogViewModel.CurrentRelatie;
            };
            WindowService.Current.ShowDialog(dialogViewModel);
        }

        /// <summary>
        /// Doorzoek de gegevens van de documentreferentie met het zoekwoord. 
        /// De documenten zijn vooraf al gefilterd op de filters die het bestand opleveren.
        /// </summary>
        /// <returns>Gefilterde lijst van documenten</returns>
        private List<Document> ZoekDocumenten()
        {
            // Dates are compared on their day only, so the end date includes the whole day.
            // Documents without a date drop out as soon as either date is set.
            return this.documenten
                .Where(d =>
                    ((this.Startdatum == null || (d.Datum != null && d.Datum.Value.Date >= this.Startdatum)) &&
                    (this.Einddatum == null || (d.Datum != null && d.Datum.Value.Date <= this.Einddatum)) &&
                    // Filter op zoekwoorden
                    (string.IsNullOrEmpty(this.Zoektekst) ||
                        (!string.IsNullOrEmpty(d.Naam) && d.Naam.Contains(this.Zoektekst, StringComparison.OrdinalIgnoreCase)) ||
                        (!string.IsNullOrEmpty(d.Opmerkingen) && d.Opmerkingen.Contains(this.Zoektekst, StringComparison.OrdinalIgnoreCase)))
                    ))
                .ToList();
        }


        protected override void Activate()
        {
            this.LoadData();
        }
    }
}
