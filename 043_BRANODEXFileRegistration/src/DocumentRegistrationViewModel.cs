/*
 * Coordinates one document-registration screen by owning five child view models (settings,
 * document, mail registration, record file and digital record) and exposing save, cancel, clear
 * and settings commands over them. Each child's property changes are routed into handlers that
 * reset this object's IsValidated, unless that child is mid-update, and refresh AuthorNames when a
 * party changes. Save runs the enabled child saves in a fixed order. It then checks that each
 * enabled store produced its id before it may delete the source file and raise Saved. Dispose
 * detaches every handler and disposes the children, digital record first and settings last.
 */
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data.Entity.Infrastructure;
using System.IO;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Windows;
using System.Windows.Input;
using System.Windows.Shell;
using System.Windows.Threading;
using BRANODEX.CompositeControls;
using static BRANODEX.CompositeControls.Show;
using BRANODEX.CompositeControls.ViewModels;
using BRANODEX.File.DigiRecord;
using BRANODEX.File.RecordFile;
using BRANODEX.ModelRegistratie;

namespace BRANODEX.File.Registration
{
	using System.ComponentModel.DataAnnotations;
	using Configuration;

	/// <summary>
	/// Validation is aggregated from the children in Validate; this class reports no per-property
	/// errors of its own.
	/// </summary>
	public class DocumentRegistrationViewModel : ValidatableViewModel, IDisposable
	{
		private SettingsViewModel _settings;
		private DocumentViewModel _document;
		private RecordFileViewModel _recordFile;
		private DigiRecordViewModel _digiRecord;
		private MailRegistrationViewModel _mailRegistration;

		/// <summary>
		/// Makes Dispose run its work once and makes CanSave return false once the object is
		/// disposed.
		/// </summary>
		private bool _disposed;

		/// <summary>
		/// Construction order matters: Settings must exist before RecordFile reads
		/// IsRecordFileEnabled, MailRegistration is built on Document, and a null context throws
		/// before any child is created.
		/// </summary>
		public DocumentRegistrationViewModel(Entities dbContext)
		{
			if (dbContext == null)
				throw new ArgumentNullException(nameof(dbContext));

			InitializeCommands();

			Settings = new SettingsViewModel();
			Settings.PropertyChanged += Settings_PropertyChanged;

			Document = new DocumentViewModel(dbContext);
			Document.PropertyChanged += Document_PropertyChanged;

			MailRegistration = new MailRegistrationViewModel(dbContext, Document);
			// The handlers are attached to the incoming and outgoing mail models themselves, so
			// sender and recipient changes reach AuthorNames.
			MailRegistration.IncomingMail.PropertyChanged += IncomingMail_PropertyChanged;
			MailRegistration.OutgoingMail.PropertyChanged += OutgoingMail_PropertyChanged;

			// RecordFile needs MailRegistration to not be null
			RecordFile = RecordFileViewModel.Create(dbContext, Document, MailRegistration, Settings);
			RecordFile.PropertyChanged += RecordFile_PropertyChanged;
			// Only the starting value is copied here; Settings_PropertyChanged keeps it in step
			// afterwards.
			RecordFile.IsEnabled = Settings.IsRecordFileEnabled;

			DigiRecord = new DigiRecordViewModel(Document)
			{
				IsEnabled = ConfigService.Current.UserSettings.IsDigiRecordEnabled()
			};
			DigiRecord.PropertyChanged += DigiRecord_PropertyChanged;
		}

		private void InitializeCommands()
		{
			EditSettingsCommand = new RelayCommand(p => EditSettings());

			CancelCommand = new RelayCommand(p => Cancel());

			SaveCommand = new RelayCommand(p => Save(), p => CanSave());

			ClearCommand = new RelayCommand(p => Clear());
		}

		/// <summary>
		/// Only drops the references, so bindings see no commands after Dispose.
		/// </summary>
		private void DisposeCommands()
		{
			EditSettingsCommand = null;
			CancelCommand = null;
			SaveCommand = null;
			ClearCommand = null;
		}

		public SettingsViewModel Settings
		{
			get { return _settings; }
			protected set { SetProperty(ref _settings, value); }
		}

		public DocumentViewModel Document
		{
			get { return _document; }
			protected set { SetProperty(ref _document, value); }
		}

		public RecordFileViewModel RecordFile
		{
			get { return _recordFile; }
			protected set { SetProperty(ref _recordFile, value); }
		}

		public DigiRecordViewModel DigiRecord
		{
			get { return _digiRecord; }
			protected set { SetProperty(ref _digiRecord, value); }
		}

		public MailRegistrationViewModel MailRegistration
		{
			get { return _mailRegistration; }
			protected set { SetProperty(ref _mailRegistration, value); }
		}


		public ICommand EditSettingsCommand { get; protected set; }

		/// <summary>
		/// The dialog is modal, and edits made in it come back through Settings_PropertyChanged.
		/// </summary>
		private void EditSettings()
		{
			var view = new SettingsView(Settings);
			view.ShowDialog();
		}

		public ICommand CancelCommand { get; protected set; }

		private void Cancel()
		{
			OnCanceled();
		}

		/// <summary>
		/// Decides in order. A missing source gives false. A source equal to the destination gives
		/// false, since deleting it would remove the registered file; the paths are compared as
		/// exact strings. A rename inside the dossier folder gives true without consulting the
		/// setting. Otherwise a No setting gives false, and any other setting defers to
		/// GetDeleteFile.
		/// </summary>
		private bool CanDeleteSourceFile()
		{
			if (!System.IO.File.Exists(Document.SourcePath))
				return false;

			if (Document.SourcePath == Document.Path)
				return false;

			if (IsDocumentRenamed())
				return true;

			if (Settings.RecordFileDeleteSource == AllowExecute.No)
				return false;

			return GetDeleteFile();
		}

		/// <summary>
		/// True only when the file names differ ignoring case and both paths lie under the
		/// relation's dossier folder. For example, a source named a.pdf and a target named A.PDF do
		/// not count as a rename.
		/// </summary>
		private bool IsDocumentRenamed()
		{
			var dossierFolderPath = Document.Relation.DossierDirectoryPath();

			return !string.Equals(Document.SourceFileName, Document.FileName, StringComparison.OrdinalIgnoreCase) && Document.SourcePath.IsSubPathOf(dossierFolderPath) && Document.Path.IsSubPathOf(dossierFolderPath);
		}

		/// <summary>
		/// With Ask, the user is prompted, and Yes or OK both count as consent. If do-not-ask is
		/// ticked, the answer is stored as Yes or No and saved, so later registrations skip the
		/// prompt. Any other setting returns true only for Yes.
		/// </summary>
		protected virtual bool GetDeleteFile()
		{
			if (Settings.RecordFileDeleteSource == AllowExecute.Ask)
			{
				var result = Dialog.Question(LocalizationSource.Instance["RegisterDocument_DeleteSource_Confirm_Message"], new QuestionProperties
				{
					Title = LocalizationSource.Instance["RegisterDocument_DeleteSource_Confirm_Title"],
					OkButtonText = LocalizationSource.Instance["RegisterDocument_DeleteSource_Confirm_OkText"],
					NokButtonText = LocalizationSource.Instance["RegisterDocument_DeleteSource_Confirm_NokText"],
					ShowDoNotAsk = true
				}, MessageBoxButton.YesNo);

				if (Dialog.DoNotShowAnymore)
				{
					Settings.RecordFileDeleteSource = result == MessageBoxResult.Yes || result == MessageBoxResult.OK ? AllowExecute.Yes : AllowExecute.No;
					Settings.SaveCommand.Execute(null);
				}

				return result == MessageBoxResult.Yes || result == MessageBoxResult.OK;
			}

			return Settings.RecordFileDeleteSource == AllowExecute.Yes;
		}


		/// <summary>
		/// Each pass first raises DeletingFile; a handler that cancels causes an
		/// OperationCanceledException, which Save reports as a cancelled save. A failed delete
		/// shows the error and asks whether to retry, and any answer but OK ends the loop. The loop
		/// also ends as soon as the file no longer exists. A declined retry returns normally and
		/// leaves the file in place, so Save still goes on to raise Saved.
		/// </summary>
		protected virtual void DeleteSourceFile(string path)
		{
			if (path == null)
				throw new ArgumentNullException(nameof(path));

			var eventArgs = new CancelEventArgs();

			do
			{
				OnDeletingFile(eventArgs);

				if (eventArgs.Cancel)
					throw new OperationCanceledException();

				try
				{
					System.IO.File.Delete(path);

					// File.Delete does not throw for a file that is already gone, so existence is
					// checked again before announcing the deletion.
					if (!System.IO.File.Exists(path))
						OnDeletedFile();
				}
				catch (Exception exception)
				{
					Dialog.Error("Verwijderen van het bronbestand is mislukt.", exception.ToString(), true, null);

					eventArgs.Cancel = Dialog.Question("Verwijderen van het bronbestand is mislukt." + Environment.NewLine + Environment.NewLine + "Wilt u het nogmaals proberen?", new QuestionProperties
					{
						Title = "Verwijderen bronbestand mislukt",
						OkButtonText = "Opnieuw",
						NokButtonText = "Annuleren"
					}, MessageBoxButton.OKCancel) != MessageBoxResult.OK;
				}
			} while (!eventArgs.Cancel && System.IO.File.Exists(path));
		}

		/// <summary>
		/// Raised before every delete attempt, including retries, with the same arguments instance.
		/// </summary>
		public event CancelEventHandler DeletingFile;

		protected virtual void OnDeletingFile(CancelEventArgs eventArgs)
		{
			DeletingFile?.Invoke(this, eventArgs);
		}

		public event EventHandler DeletedFile;

		protected virtual void OnDeletedFile()
		{
			DeletedFile?.Invoke(this, EventArgs.Empty);
		}

		/// <summary>
		/// Every property name maps to an empty message, so no field-level errors come from this
		/// object.
		/// </summary>
		public override string this[string propertyName] => string.Empty;

		/// <summary>
		/// Document validity always counts. The record file and digital record count only while
		/// enabled, and mail registration counts whatever its enabled state. The change handlers
		/// below reset IsValidated when any child changes.
		/// </summary>
		protected override bool Validate()
		{
			var isValid = Document.IsValid;

			if (RecordFile.IsEnabled && !RecordFile.IsValid)
				isValid = false;

			if (DigiRecord.IsEnabled && !DigiRecord.IsValid)
				isValid = false;

			if (!MailRegistration.IsValid)
				isValid = false;

			IsValidated = true;

			return isValid;
		}

		public ICommand SaveCommand { get; protected set; }

		/// <summary>
		/// Requires that the object is not disposed, is enabled and not read-only, and is valid,
		/// and that at least one of the record file or digital record is enabled. At least one
		/// child save must also be executable. For example, with both stores disabled this returns
		/// false even if mail could be saved.
		/// </summary>
		private bool CanSave()
		{
			if (_disposed || !IsEnabled || IsReadOnly)
				return false;

			if (!IsValid)
				return false;

			if (!RecordFile.IsEnabled && !DigiRecord.IsEnabled)
				return false;

			if (Document.SaveCommand.CanExecute(null) || RecordFile.SaveCommand.CanExecute(null) || DigiRecord.SaveCommand.CanExecute(null) || MailRegistration.SaveCommand.CanExecute(null))
				return true;

			return false;
		}

		/// <summary>
		/// A cancelled Saving event stops everything. The digital record saves first, then the
		/// record file, then mail. Cancellation and other exceptions are shown in a dialog and not
		/// rethrown.
		/// </summary>
		private void Save()
		{
			try
			{
				var eventArgs = new CancelEventArgs();
				OnSaving(eventArgs);

				if (eventArgs.Cancel)
					return;

				if (DigiRecord.IsEnabled)
				{
					if (DigiRecord.SaveCommand.CanExecute(null))
						DigiRecord.SaveCommand.Execute(null);
				}

				if (RecordFile.IsEnabled)
				{
					if (RecordFile.SaveCommand.CanExecute(null))
						RecordFile.SaveCommand.Execute(null);
				}

				// Mail is saved only when the document has an Id at this point, after the two
				// store saves have run.
				if (Document.Id != null && MailRegistration.IsEnabled)
				{
					if (MailRegistration.SaveCommand.CanExecute(null))
						MailRegistration.SaveCommand.Execute(null);
				}

				// An enabled store that left its id unset ends the save here, with no source
				// deletion and no Saved event.
				if (RecordFile.IsEnabled)
				{
					if (Document.Id == null)
						return;
				}

				if (DigiRecord.IsEnabled)
				{
					if (Document.DigiRecordDocumentId == null)
						return;
				}

				if (CanDeleteSourceFile())
					DeleteSourceFile(Document.SourcePath);

				OnSaved();
			}
			catch (OperationCanceledException)
			{
				Dialog.Information("Het opslaan van de registratie is geannuleerd");
			}
			catch (Exception exception)
			{
				Dialog.Error("Er is een fout opgetreden bij het opslaan van de registratie", exception.ToString(), true, null);
			}
		}

		public ICommand ClearCommand { get; protected set; }

		/// <summary>
		/// A handler of Clearing can veto. Otherwise the children are cleared in this order and
		/// Cleared is raised.
		/// </summary>
		protected virtual void Clear()
		{
			var eventArgs = new CancelEventArgs();
			OnClearing(eventArgs);
			if (eventArgs.Cancel)
				return;

			Document.ClearCommand.Execute(null);
			RecordFile.ClearCommand.Execute(null);
			MailRegistration.ClearCommand.Execute(null);
			DigiRecord.ClearCommand.Execute(null);

			OnCleared();
		}

		/// <summary>
		/// Builds a new list on every read. Mail parties come first, then the document's person,
		/// relation company name and registrant. Duplicates are skipped by string equality, so a
		/// name shared by a mail sender and the document person appears once, at the mail position.
		/// </summary>
		public virtual IEnumerable<string> AuthorNames
		{
			get
			{
				var list = new List<string>();

				if (MailRegistration.IsEnabled)
				{
					if (MailRegistration.IncomingMail.IsEnabled)
					{
						if (MailRegistration.IncomingMail.SenderPerson != null)
						{
							var text = MailRegistration.IncomingMail.SenderPerson.ToString();
							if (!list.Contains(text))
								list.Add(text);
						}

						if (MailRegistration.IncomingMail.SenderRelation != null)
						{
							var text = MailRegistration.IncomingMail.SenderRelation.BedrijfsNaam;
							if (!list.Contains(text))
								list.Add(text);
						}

						if (MailRegistration.IncomingMail.RecipientEmployee != null)
						{
							var text = MailRegistration.IncomingMail.RecipientEmployee.ToString();
							if (!list.Contains(text))
								list.Add(text);
						}
					}
					else if (MailRegistration.OutgoingMail.IsEnabled)
					{
						if (MailRegistration.OutgoingMail.SenderEmployee != null)
						{
							var text = MailRegistration.OutgoingMail.SenderEmployee.ToString();
							if (!list.Contains(text))
								list.Add(text);
						}

						if (MailRegistration.OutgoingMail.RecipientPerson != null)
						{
							var text = MailRegistration.OutgoingMail.RecipientPerson.ToString();
							if (!list.Contains(text))
								list.Add(text);
						}

						if (MailRegistration.OutgoingMail.RecipientRelation != null)
						{
							var text = MailRegistration.OutgoingMail.RecipientRelation.BedrijfsNaam;
							if (!list.Contains(text))
								list.Add(text);
						}
					}
				}

				if (Document.Person != null)
				{
					var text = Document.Person.ToString();
					if (!list.Contains(text))
						list.Add(text);
				}

				if (Document.Relation != null)
				{
					var text = Document.Relation.BedrijfsNaam;
					if (!list.Contains(text))
						list.Add(text);
				}

				if (Document.RegistrantEmployee != null)
				{
					var text = Document.RegistrantEmployee.ToString();
					if (!list.Contains(text))
						list.Add(text);
				}

				return list;
			}
		}

		public event CancelEventHandler Saving;

		protected virtual void OnSaving(CancelEventArgs eventArgs)
		{
			Saving?.Invoke(this, eventArgs);
		}

		public event EventHandler Saved;

		protected virtual void OnSaved()
		{
			Saved?.Invoke(this, EventArgs.Empty);
		}

		public event EventHandler Canceled;

		protected virtual void OnCanceled()
		{
			Canceled?.Invoke(this, EventArgs.Empty);
		}

		public event CancelEventHandler Clearing;

		protected virtual void OnClearing(CancelEventArgs eventArgs)
		{
			Clearing?.Invoke(this, eventArgs);
		}

		public event EventHandler Cleared;

		protected virtual void OnCleared()
		{
			Cleared?.Invoke(this, EventArgs.Empty);
		}


		/// <summary>
		/// Changes made while Settings is updating are ignored. Any other change forces
		/// revalidation, and the record-file switch is mirrored onto RecordFile.
		/// </summary>
		private void Settings_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
		{
			if (eventArgs == null)
				throw new ArgumentNullException(nameof(eventArgs));

			if (Settings.IsUpdating)
				return;

			IsValidated = false;

			if (eventArgs.PropertyName == nameof(SettingsViewModel.IsRecordFileEnabled))
				RecordFile.IsEnabled = Settings.IsRecordFileEnabled;
		}

		/// <summary>
		/// When the Id changes and the document has no digital record id, the digital record is
		/// switched off. Changes to any party re-announce AuthorNames while this object's
		/// IsUpdating is set.
		/// </summary>
		private void Document_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
		{
			if (eventArgs == null)
				throw new ArgumentNullException(nameof(eventArgs));

			if (Document.IsUpdating)
				return;

			IsValidated = false;

			switch (eventArgs.PropertyName)
			{
				case nameof(DocumentViewModel.Id):
					if (Document.DigiRecordDocumentId == null && DigiRecord.IsEnabled)
						DigiRecord.IsEnabled = false;
					break;
				case nameof(DocumentViewModel.Relation):
				case nameof(DocumentViewModel.Person):
				case nameof(DocumentViewModel.RegistrantEmployee):
					IsUpdating = true;
					OnPropertyChanged(nameof(AuthorNames));
					IsUpdating = false;
					break;
			}
		}

		/// <summary>
		/// Any record-file change outside an update forces revalidation.
		/// </summary>
		private void RecordFile_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
		{
			if (eventArgs == null)
				throw new ArgumentNullException(nameof(eventArgs));

			if (RecordFile.IsUpdating)
				return;

			IsValidated = false;
		}


		/// <summary>
		/// Any incoming-mail change outside an update forces revalidation; sender and recipient
		/// changes also re-announce AuthorNames.
		/// </summary>
		private void IncomingMail_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
		{
			if (eventArgs == null)
				throw new ArgumentNullException(nameof(eventArgs));

			if (MailRegistration.IncomingMail.IsUpdating)
				return;

			IsValidated = false;

			switch (eventArgs.PropertyName)
			{
				case nameof(MailRegistration.IncomingMail.SenderPerson):
				case nameof(MailRegistration.IncomingMail.SenderRelation):
				case nameof(MailRegistration.IncomingMail.RecipientEmployee):
					IsUpdating = true;
					OnPropertyChanged(nameof(AuthorNames));
					IsUpdating = false;
					break;
			}

		}

		/// <summary>
		/// Any outgoing-mail change outside an update forces revalidation; sender and recipient
		/// changes also re-announce AuthorNames.
		/// </summary>
		private void OutgoingMail_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
		{
			if (eventArgs == null)
				throw new ArgumentNullException(nameof(eventArgs));

			if (MailRegistration.OutgoingMail.IsUpdating)
				return;

			IsValidated = false;

			switch (eventArgs.PropertyName)
			{
				case nameof(MailRegistration.OutgoingMail.SenderEmployee):
				case nameof(MailRegistration.OutgoingMail.RecipientPerson):
				case nameof(MailRegistration.OutgoingMail.RecipientRelation):
					IsUpdating = true;
					OnPropertyChanged(nameof(AuthorNames));
					IsUpdating = false;
					break;
			}
		}

		/// <summary>
		/// Any digital-record change outside an update forces revalidation.
		/// </summary>
		private void DigiRecord_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
		{
			if (eventArgs == null)
				throw new ArgumentNullException(nameof(eventArgs));

			if (DigiRecord.IsUpdating)
				return;

			IsValidated = false;
		}


		/// <summary>
		/// Standard dispose pattern; the finalizer call is suppressed because cleanup already ran.
		/// </summary>
		public void Dispose()
		{
			Dispose(true);
			GC.SuppressFinalize(this);
		}

		/// <summary>
		/// A second call returns at once. Each handler is detached before its child is disposed, so
		/// the child's later notifications no longer reach this object, and each child is
		/// null-checked first.
		/// </summary>
		protected virtual void Dispose(bool disposing)
		{
			if (_disposed)
				return;

			if (disposing)
			{
				DisposeCommands();

				if (DigiRecord != null)
				{
					DigiRecord.PropertyChanged -= DigiRecord_PropertyChanged;
					DigiRecord.Dispose();
				}

				if (MailRegistration != null)
				{
					if (MailRegistration.OutgoingMail != null)
						MailRegistration.OutgoingMail.PropertyChanged -= OutgoingMail_PropertyChanged;

					if (MailRegistration.IncomingMail != null)
						MailRegistration.IncomingMail.PropertyChanged -= IncomingMail_PropertyChanged;

					MailRegistration.Dispose();
				}

				if (RecordFile != null)
				{
					RecordFile.PropertyChanged -= RecordFile_PropertyChanged;
					RecordFile.Dispose();
				}

				if (Document != null)
				{
					Document.PropertyChanged -= Document_PropertyChanged;
					Document.Dispose();
				}

				if (Settings != null)
				{
					Settings.PropertyChanged -= Settings_PropertyChanged;
					Settings.Dispose();
				}
			}

			// Set even when called with disposing false, so managed cleanup is never attempted
			// afterwards.
			_disposed = true;
		}
	}
}
