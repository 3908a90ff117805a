using System;
using System.ComponentModel;
using System.IO;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.BusinessLogic;
using PM_Facturatie.MVVM;
using System.Linq;
using System.Windows.Input;
using Microsoft.Office.Interop.Outlook;

namespace PM_Facturatie.ViewModels
{
	/// <summary>
	/// E-mailsjabloon edit view model class.
	/// </summary>
	public class EmailsjabloonEditViewModel : DialogViewModel
	{
		#region Fields

		/// <summary>
		/// Null means a new template is being created, and LoadData takes that branch.
		/// </summary>
		private readonly int? _emailsjabloonId;

		private FactuurEmailsjabloon _emailsjabloon;
		private string _sjabloonFileName;
		private bool _isImport;
		private bool _isImportEnabled;
        private MailItem _mailItem;

		#endregion // Fields

		#region Construction

		/// <summary>
		/// Constructs a new instance of this class.
		/// </summary>
		public EmailsjabloonEditViewModel()
		{
			PropertyChanged += EmailsjabloonEditViewModel_PropertyChanged;

			WindowTitle = "Nieuw e-mailsjabloon";
			InitialWidth = 700;
			InitialHeight = 700;
		}

		/// <summary>
		/// Constructs a new instance of this class.
		/// </summary>
		/// <param name="emailsjabloonId">Id of the e-mailsjabloon that will be loaded and edited with this view model.</param>
		public EmailsjabloonEditViewModel(int emailsjabloonId) : this()
		{
			_emailsjabloonId = emailsjabloonId;
			WindowTitle = "E-mailsjabloon";
		}

		#endregion // Construction

		#region Commands

		/// <inheritdoc />
		protected override void CreateCommands()
		{
			SelectSjabloonFileCommand = new BRANODEX.RelayCommand(execute: (param) => SelectSjabloonFile());
		}

		#endregion // Commands

		#region Loading

		/// <inheritdoc />
		protected override void LoadData()
		{
			if (_emailsjabloonId != null)
			{
				Load();
				LoadOutlookTemplate();
                if (MailItem != null)
                {
                    DeterminePaymentLinkSupport();
                }
            }
			else
			{
				CreateNew();
			}

			base.LoadData();
		}

		#endregion // Loading

		#region Properties

		/// <summary>
		/// Gets or sets the e-mailsjabloon.
		/// </summary>
		public FactuurEmailsjabloon Emailsjabloon
		{
			get => _emailsjabloon;
			set => SetProperty(ref _emailsjabloon, value);
		}

		/// <summary>
		/// Gets or sets the Microsoft Outlook e-mailsjabloon file name.
		/// </summary>
		public string SjabloonFileName
		{
			get => _sjabloonFileName;
			set => SetProperty(ref _sjabloonFileName, value);
		}

		/// <summary>
		/// Gets or sets if the e-mailsjabloon should be imported.
		/// </summary>
		public bool IsImport
		{
			get => _isImport;
			set => SetProperty(ref _isImport, value);
		}

		/// <summary>
		/// Gets or sets if the import is enabled.
		/// </summary>
		public bool IsImportEnabled
		{
			get => _isImportEnabled;
			set => SetProperty(ref _isImportEnabled, value);
		}

		/// <summary>
		/// Gets or sets the <see cref="MailItem"/>.
		/// </summary>
		public MailItem MailItem
		{
            get => _mailItem;
			set
			{
                // Remove invisible mail item from Outlook memory
                if (_mailItem != null)
                {
                    try
                    {
                        _mailItem.Delete();
                    }
                    catch (System.Exception)
                    {
                        // Had the item already been deleted
                    }
                    finally
                    {
                        _mailItem = null;
                    }
                }
                
                _mailItem = value;
                // BodyFormatDisplayText depends on MailItem, so it is refreshed as well.
                RaisePropertyChanged(nameof(BodyFormatDisplayText));
                RaisePropertyChanged(nameof(MailItem));
            }
		}

        /// <summary>
        /// Gets the body format of the MailItem as display text.
        /// </summary>
        public string BodyFormatDisplayText
        {
            get
            {
                if (MailItem == null)
                {
                    return null;
                }

                switch (MailItem.BodyFormat)
                {
                    case OlBodyFormat.olFormatPlain:
                        return "Platte tekst";
                    case OlBodyFormat.olFormatHTML:
                        return "HTML";
                    case OlBodyFormat.olFormatRichText:
                        return "RTF";
                    default:
                        return "Onbekend";
                }
            }
        }

        #endregion // Properties

        #region Functions

        private void Load()
		{
			// Guards against a missing or non-positive Id before the database is queried.
			if (_emailsjabloonId == null || _emailsjabloonId <= 0)
			{
				throw new InvalidOperationException("E-mailsjabloon Id ontbreekt");
			}

			Emailsjabloon = DbContext.FactuurEmailsjablonen
				.SingleOrDefault(emailsjabloon => emailsjabloon.ID == _emailsjabloonId);	

			if (Emailsjabloon == null)
			{
				throw new InvalidOperationException($"E-mailsjabloon met Id {_emailsjabloonId} niet gevonden in database");
			}

			// An existing template starts out not importing, with the import option available.
			IsImport = false;
			IsImportEnabled = true;
		}

		/// <summary>
		/// Loads the e-mailsjabloon file as a <see cref="MailItem"/>.
		/// </summary>
		private void LoadOutlookTemplate()
		{
			// Without stored Data no MailItem is created, and any previous MailItem is kept.
			if (Emailsjabloon.Data == null)
			{
				// Has not been imported yet.
				return;
			}

			// Create a temporary file based on in memory information.
			string fileName = TempFileService.CreateEmailSjabloonFile(Emailsjabloon);

			// Open the file in Microsoft Outlook.
			var outlook = new Application();
			// Outlook reads the template from a file, so the stored bytes are first written to a
			// temporary file that is deleted once the item exists.
			MailItem = outlook.CreateItemFromTemplate(fileName);

			if (File.Exists(fileName))
			{
				TempFileService.DeleteFile(fileName);
			}
		}

		private void CreateNew()
		{
			Emailsjabloon = new FactuurEmailsjabloon();

			// The first template in the database becomes the default.
			if (!DbContext.FactuurEmailsjablonen.Any(emailsjabloon => emailsjabloon.IsDefault))
			{
				Emailsjabloon.IsDefault = true;
			}

			// Added to the context straight away, so it is saved with the context unless the
			// dialog is cancelled.
			DbContext.FactuurEmailsjablonen.Add(Emailsjabloon);
			// A new template has no data, so it starts in import mode.
			IsImport = true;
		}

        private void DeterminePaymentLinkSupport()
        {
            // The template supports a payment link only if it contains the SheetURL merge field,
            // compared without regard to case.
            bool supportsPaymentLink = MergeFieldParser.ParseMergeFieldNames(MailItem).ToArray().Contains(ReportVariable.SheetURL.ToString(), StringComparer.OrdinalIgnoreCase);
            // Assigned only on a real change, so loading an unchanged template does not count as
            // an edit.
            if (Emailsjabloon.SupportsPaymentLink != supportsPaymentLink)
            {
                Emailsjabloon.SupportsPaymentLink = supportsPaymentLink;
            }
        }

        #endregion // Functions

        #region Commands

        /// <summary>
        /// Gets the command to select an e-mailsjabloon file.
        /// </summary>
        public ICommand SelectSjabloonFileCommand { get; private set; }

        #endregion // Commands

        #region Functions

        private void SelectSjabloonFile()
		{
			OpenFileResult openFileResult = WindowService.Current.ShowOpenFileDialog("E-mailsjabloon openen",
				"OFT ( *.oft )|*.oft");

			// A null result means the user cancelled the file dialog.
			if (openFileResult == null)
			{
				// Execution cancelled
				return;
			}

			SjabloonFileName = openFileResult.FileName;
			// The file bytes replace the stored data before the template is loaded into Outlook.
			Emailsjabloon.Data = openFileResult.FileData;

			if (string.IsNullOrWhiteSpace(Emailsjabloon.Naam))
			{ 
				// Name is empty: use file name.
				Emailsjabloon.Naam = Path.GetFileNameWithoutExtension(openFileResult.FileName);
			}

			LoadOutlookTemplate();

			if (MailItem != null)
			{
				// Determine whether e-mail supports payment link ({SheetURL} merge field is present).
				DeterminePaymentLinkSupport();
			}
		}
		#endregion // Functions

		#region Methods

		/// <inheritdoc />
		protected override bool CanConfirm()
		{
			// Confirming needs both unsaved changes and a valid model.
			return HasChanges() && IsValid;
		}

		/// <inheritdoc />
		protected override void Confirm()
		{
			// The dialog stays open when saving fails.
			if (!SaveModel())
			{
				return;
			}

			base.Confirm();
		}

		/// <summary>
		/// Runs just before leaving this dialog.
		/// Every hidden MailItem should be removed, to avoid it from showing up on the taskbar.
		/// </summary>
		public void OnUnloaded()
		{
			// The hidden item is deleted directly, without clearing the MailItem property.
			MailItem?.Delete();
		}

		#endregion // Methods

		#region Eventhandlers

		private void EmailsjabloonEditViewModel_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
		{
			// Switching import on throws away the stored template data, so a new file has to be
			// selected.
			if (eventArgs.PropertyName == nameof(IsImport) && IsImport)
			{
				// IsImport is set to false by default and should not be set by the user.
				Emailsjabloon.Data = null;
				IsImportEnabled = false; // Forces to call the Import function to set IsImport to true again.
			}
		}

        #endregion // Eventhandlers
    }
}
