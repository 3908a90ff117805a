/*
 * Exports invoices from the database into a dossier folder, or checks that folder for missing
 * PDFs. Either job runs over a list of invoices on a BackgroundWorker while a modal progress
 * window blocks the caller. CreateDossier and CheckDossier each build a FactuurdossierFileService
 * for the given path and load invoices without change tracking. They then pass the list and a
 * per-invoice action to Verwerk. The list, action, worker and window are kept in fields shared
 * with the worker event handlers, so runs on one instance must not overlap.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data.Entity;
using System.IO;
using System.Linq;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.MVVM;
using PM_Facturatie.Resources;
using PM_Facturatie.Windows;

namespace PM_Facturatie.BusinessLogic
{
	public class FactuurdossierService
	{
		/// <summary>
		/// The context is also read by the actions on the worker thread. Its
		/// AutoDetectChangesEnabled is switched off for the length of a run.
		/// </summary>
		private readonly Entities _dbContext;

		private FactuurdossierFileService _factuurdossierFileService;
		/// <summary>
		/// Filled by CheckFactuur during CheckDossier and returned as its result.
		/// </summary>
		private List<Factuur> _ontbrekendeFacturen;
		private List<Factuur> _facturen;
		private Action<Factuur> _action;
		private bool _isCompletedSuccessfully;
		private BackgroundWorker _backgroundWorker;
		private ProgressWindow _progressWindow;

		public FactuurdossierService(Entities dbContext)
		{
			_dbContext = dbContext ?? throw new ArgumentNullException(nameof(dbContext));
		}

		/// <summary>
		/// True whenever a dossier path is configured. It does not check that the folder exists.
		/// </summary>
		public static bool IsFactuurdossier => !string.IsNullOrEmpty(FactuurdossierPathService.DossierPath);

		/// <summary>
		/// Returns false for an empty or missing path without doing anything. Otherwise it returns
		/// true only if the export finished without error or cancellation, and an empty invoice
		/// list also counts as success.
		/// </summary>
		public bool CreateDossier(string dossierPath)
		{
			if ((string.IsNullOrEmpty(dossierPath)) || (!Directory.Exists(dossierPath)))
			{
				return false;
			}

			_factuurdossierFileService = FactuurdossierFileService.Create(dossierPath);

			// Relatie is included because every dossier path is built from Relatie.ID.
			List<Factuur> facturen = _dbContext.Facturen.AsNoTracking()
				.Where(factuur => factuur.ClassicFactuurID == null || factuur.ClassicFactuurID == 0)
				.Include(factuur => factuur.Relatie.Klant).ToList();

			bool isExportCompletedSuccessfully = Verwerk(facturen, ExportFactuur, "Facturen exporteren naar factuurdossier", true);

			return isExportCompletedSuccessfully;
		}

		public List<Factuur> CheckDossier(string dossierPath)
		{
			if ((string.IsNullOrEmpty(dossierPath)) || (!Directory.Exists(dossierPath)))
			{
				return null;
			}

			_factuurdossierFileService = FactuurdossierFileService.Create(dossierPath);
			_ontbrekendeFacturen = new List<Factuur>();

			// Concept invoices are excluded because ExportFactuur never writes PDFs for them.
			List<Factuur> facturen = _dbContext.Facturen.AsNoTracking()
				.Where(factuur => factuur.FactuurstatusID != (int) Factuurstatus.Concept && (factuur.ClassicFactuurID == null || factuur.ClassicFactuurID == 0))
				.Include(factuur => factuur.Relatie.Klant)
				.Include(factuur => factuur.Entiteit).ToList();

			// The result of Verwerk is ignored, so a cancelled or failed check still returns the
			// invoices found missing up to that point.
			Verwerk(facturen, CheckFactuur, "Controleren op volledigheid van het factuurdossier", true);

			return _ontbrekendeFacturen;
		}

		private void ExportFactuur(Factuur factuur)
		{
			if (factuur == null)
			{
				throw new ArgumentNullException(nameof(factuur));
			}

			// A Concept invoice gets only the Sjabloon file, and only when a report definition
			// with data exists. Other statuses get the PDFs below.
			if (factuur.Status == Factuurstatus.Concept)
			{
				FactuurReportDefinition definition = _dbContext.FactuurReportDefinitions.AsNoTracking().SingleOrDefault(f => f.ID == factuur.ID);
				if (definition?.Data != null)
				{
					_factuurdossierFileService.WriteSjabloonFile(factuur, definition.Data);
				}
			}

			if (factuur.Status == Factuurstatus.Concept)
			{
				return;
			}

			FactuurData data = _dbContext.FactuurData.AsNoTracking().SingleOrDefault(f => f.ID == factuur.ID);

			// An invoice without a FactuurData row is skipped without any message.
			if (data == null)
			{
				return;
			}

			_factuurdossierFileService.WriteFactuurFile(factuur, data.PdfData);

			// WriteSpecificatieFile also requires HeeftSpecificatie. If that is false, its
			// exception ends the run through the worker's Error.
			if (data.SpecificatiePdfData != null)
			{
				_factuurdossierFileService.WriteSpecificatieFile(factuur, data.SpecificatiePdfData);
			}
		}

		private void CheckFactuur(Factuur factuur)
		{
			if (factuur == null)
			{
				throw new ArgumentNullException(nameof(factuur));
			}

			var isFactuurFileMissing = !File.Exists(_factuurdossierFileService.CreateFactuurFilePath(factuur));
			string specificationFilePath = _factuurdossierFileService.CreateSpecificatieFilePath(factuur);
			// A specification counts as missing only when the invoice has one. For example, with
			// the PDF present, HeeftSpecificatie true and no specification file, the result is
			// "Specificatie ontbreekt."
			var isSpecificationFileMissing = factuur.HeeftSpecificatie && !File.Exists(specificationFilePath);

			if ((!isFactuurFileMissing) && (!isSpecificationFileMissing))
			{
				return;
			}

			_ontbrekendeFacturen.Add(factuur);

			if (isFactuurFileMissing && isSpecificationFileMissing)
			{
				factuur.FactuurdossierInformation = "Factuur en specificatie ontbreken.";
				return;
			}

			if (isFactuurFileMissing)
			{
				factuur.FactuurdossierInformation = "Factuur ontbreekt.";
				return;
			}

			factuur.FactuurdossierInformation = "Specificatie ontbreekt.";
		}

		/// <summary>
		/// RunWorkerAsync starts the work, then ShowDialog blocks until the window closes. On
		/// success or error the completion handler closes the window and sets the flag, so the
		/// return value is already settled here.
		/// </summary>
		private bool Verwerk(List<Factuur> facturen, Action<Factuur> action, string windowTitle, bool isCancelEnabled)
		{
			_facturen = facturen ?? throw new ArgumentNullException(nameof(facturen));
			_action = action ?? throw new ArgumentNullException(nameof(action));

			if (facturen.Count == 0)
			{
				return true;
			}

			_dbContext.Configuration.AutoDetectChangesEnabled = false;

			_isCompletedSuccessfully = false;
			_backgroundWorker = new BackgroundWorker {WorkerReportsProgress = true, WorkerSupportsCancellation = true};
			_backgroundWorker.ProgressChanged += BackgroundWorker_ProgressChanged;
			_backgroundWorker.DoWork += BackgroundWorker_DoWork;
			_backgroundWorker.RunWorkerCompleted += BackgroundWorker_Completed;

			_backgroundWorker.RunWorkerAsync();

			ShowProgressWindow(windowTitle, isCancelEnabled, _facturen.Count);

			return _isCompletedSuccessfully;
		}

		private void BackgroundWorker_ProgressChanged(object sender, ProgressChangedEventArgs eventArgs)
		{
			_progressWindow.UpdateProgress(eventArgs.ProgressPercentage);
		}

		private void BackgroundWorker_DoWork(object sender, DoWorkEventArgs eventArgs)
		{
			for (var i = 0; i < _facturen.Count; i++)
			{
				// Cancellation is checked only between invoices, so an action that is already
				// running still finishes.
				if (_backgroundWorker.CancellationPending)
				{
					eventArgs.Cancel = true;
					return;
				}

				// This is a 1-based count, not a percentage, because the window is created with
				// the invoice count as its maximum. For example, three invoices report 1, 2 and 3,
				// each before that invoice is processed.
				var percentage = i + 1;
				_backgroundWorker.ReportProgress(percentage);
				_action.Invoke(_facturen[i]);
			}
		}

		private void BackgroundWorker_Completed(object sender, RunWorkerCompletedEventArgs eventArgs)
		{
			_backgroundWorker.ProgressChanged -= BackgroundWorker_ProgressChanged;
			_backgroundWorker.DoWork -= BackgroundWorker_DoWork;
			_backgroundWorker.RunWorkerCompleted -= BackgroundWorker_Completed;

			// Change detection is restored whatever the outcome, before the cancel and error
			// branches return.
			_dbContext.Configuration.AutoDetectChangesEnabled = true;

			if (eventArgs.Cancelled)
			{
				return;
			}

			if (eventArgs.Error != null)
			{
				_progressWindow.Close();
				WindowService.Current.ShowErrorDialog(eventArgs.Error);

				return;
			}

			_isCompletedSuccessfully = true;
			_progressWindow.Close();
		}

		private void ShowProgressWindow(string windowTitle, bool isCancelEnabled, int count)
		{
			_progressWindow = new ProgressWindow(windowTitle, "Factuur", count)
			{
				Owner = WindowService.Current.MainWindow,
				IsCancelEnabled = isCancelEnabled
			};

			_progressWindow.Canceled += ProgressWindow_Canceled;
			// ShowDialog blocks here until the window is closed by the completion handler or by
			// the user.
			_progressWindow.ShowDialog();
			_progressWindow.Canceled -= ProgressWindow_Canceled;
		}

		private void ProgressWindow_Canceled(object sender, EventArgs eventArgs)
		{
			_backgroundWorker.CancelAsync();
		}
	}
}
