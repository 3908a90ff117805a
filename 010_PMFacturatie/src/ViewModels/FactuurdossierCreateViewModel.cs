/*
 * Creates the invoice dossier in a folder the user picks. Confirm runs a fixed sequence: check
 * access to the folder, require it to be empty, ask for confirmation, create the dossier, then
 * verify it with CheckDossier. The path is saved and the dialog closed only when no invoices are
 * missing. A failing step stops the sequence and leaves the dialog open.
 */
namespace PM_Facturatie.ViewModels
{
	using System.Linq;
	using System.Windows.Input;

	using BRANODEX;
	using PM_Facturatie.BusinessLogic;
	using PM_Facturatie.MVVM;

	public class FactuurdossierCreateViewModel : DialogViewModel
	{
		public FactuurdossierCreateViewModel(bool isDatabaseExport)
		{
			this.WindowTitle = "Aanmaken van het factuurdossier";

			this.IsReadOnly = true;

			this.InitialWidth = 720;
			this.InitialHeight = 450;

			this.IsDatabaseExport = isDatabaseExport;
		}

		public bool IsDatabaseExport
		{
			get { return this._isDatabaseExport; }
			set { this.SetProperty(ref this._isDatabaseExport, value, nameof(this.IsDatabaseExport)); }
		}

		public string DossierPath
		{
			get { return this._dossierPath; }
			set { this.SetProperty(ref this._dossierPath, value, nameof(this.DossierPath)); }
		}

		private bool _isDatabaseExport;
		private string _dossierPath;

		protected override void CreateCommands()
		{
			this.SelectDossierPathCommand = new RelayCommand(
				execute => this.SelectDossierPath());
		}

		public ICommand SelectDossierPathCommand { get; private set; }

		private void SelectDossierPath()
		{
			// CanConfirm stays false until this returns a non-empty path.
			this.DossierPath = WindowService.Current.ShowSelectFolderDialog(false);
		}

		protected override bool CanConfirm()
		{
			return !string.IsNullOrEmpty(this.DossierPath);
		}

		protected override void Confirm()
		{
			// Access is checked first. On failure, the file service supplies both the message and
			// the exception that are shown.
			if (!FactuurdossierFileService.Create(this.DossierPath).CheckDossierAccess(out string userMessage, out System.Exception exception))
			{
				WindowService.Current.ShowErrorDialog(exception, userMessage);
				return;
			}

			// Any file or subfolder makes the folder unusable, so a dossier is only created in an
			// empty folder.
			if (System.IO.Directory.EnumerateFileSystemEntries(this.DossierPath).Any())
			{
				WindowService.Current.ShowErrorDialog($"De opgegeven map voor het factuurdossier is niet geldig:{System.Environment.NewLine}{this.DossierPath}{System.Environment.NewLine}{System.Environment.NewLine}De map is niet leeg.");
				return;
			}

			var result = WindowService.Current.ShowConfirmationDialog("Weet u zeker dat u het factuurdossier aan wilt maken?");

			if (result != true)
				return;

			var dossierService = new FactuurdossierService(this.DbContext);

			// A false result ends the confirm without any message from this method, and the path
			// is not saved.
			if (!dossierService.CreateDossier(this.DossierPath))
				return;

			WindowService.Current.ShowMessageDialog($"Nu volgt een extra controle op de gekozen map van het factuurdossier.{System.Environment.NewLine}{System.Environment.NewLine}Dit kan enige tijd in beslag nemen.");

			// CheckDossier returns the invoices missing from the new dossier, and null or an empty
			// list means it is complete. When invoices are missing, they are listed first, then
			// the error is shown, and the dossier path is not stored.
			var missendeFacturen = dossierService.CheckDossier(this.DossierPath);

			if (missendeFacturen != null && missendeFacturen.Any())
			{
				var viewModel = new OntbrekendeFacturenViewModel(missendeFacturen);
				WindowService.Current.ShowDialog(viewModel);
				WindowService.Current.ShowErrorDialog("Het aanleggen van het factuurdossier is niet gelukt.");
				return;
			}
			FactuurdossierPathService.SaveDossierPath(this.DossierPath);
			base.Confirm();
		}
	}
}
