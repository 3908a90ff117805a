/*
 * Reads, writes and deletes the files kept for each invoice in a dossier folder: the Sjabloon XML,
 * the invoice PDF, the specification PDF, the UBL XML and a folder of e-mail attachments. Every
 * path is built from the dossier root, the relation ID and a name taken from the invoice ID or
 * Referentie, so all methods resolve the same location for a given invoice. Writers create the
 * relation subfolder when it is missing but require the dossier root itself to still exist.
 * CheckDossierAccess probes the root by creating, writing, reading and deleting a test folder and
 * file in turn.
 */
using System;
using System.IO;
using System.Linq;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.MVVM;
using Factuur = BRANODEX.Facturatie.Domain.Factuur;

namespace PM_Facturatie.BusinessLogic
{
	public class FactuurdossierFileService
	{
		/// <summary>
		/// Root of the dossier. It is set once, and every path this class builds starts with it.
		/// </summary>
		private readonly string _dossierPath;

		/// <summary>
		/// Private, so instances come only from Create, which also checks that the folder exists.
		/// This constructor only repeats the null-or-empty check.
		/// </summary>
		private FactuurdossierFileService(string dossierPath)
		{
			if (string.IsNullOrEmpty(dossierPath))
			{
				throw new ArgumentException(string.Format(Resources.ErrorMessages.ArgumentNullOrEmpty, nameof(dossierPath)), nameof(dossierPath));
			}

			_dossierPath = dossierPath;
		}

		/// <summary>
		/// Fails fast if the folder is missing when the service is created. Writes check the root
		/// again later through EnsureDirectoryExists, because the folder can disappear after
		/// creation.
		/// </summary>
		public static FactuurdossierFileService Create(string dossierPath)
		{
			if (string.IsNullOrEmpty(dossierPath))
			{
				throw new ArgumentException(string.Format(Resources.ErrorMessages.ArgumentNullOrEmpty, nameof(dossierPath)), nameof(dossierPath));
			}

			if (!Directory.Exists(dossierPath))
			{
				throw new DirectoryNotFoundException(string.Format(Resources.ErrorMessages.FactuurdossierDirectoryNotFound, dossierPath));
			}

			return new FactuurdossierFileService(dossierPath);
		}

		/// <summary>
		/// Uses the configured dossier path. An empty setting fails in the overload with an
		/// ArgumentException.
		/// </summary>
		public static FactuurdossierFileService Create()
		{
			return Create(FactuurdossierPathService.DossierPath);
		}

		public void WriteSjabloonFile(Factuur factuur, string sjabloondata)
		{
			if (factuur == null)
			{
				throw new ArgumentNullException(nameof(factuur));
			}

			if (string.IsNullOrEmpty(sjabloondata))
			{
				throw new ArgumentException(string.Format(Resources.ErrorMessages.ArgumentNullOrEmpty, nameof(sjabloondata)), nameof(sjabloondata));
			}

			string filePath = CreateSjabloonFilePath(factuur);

			WriteTextFile(filePath, sjabloondata);
		}

		public void WriteFactuurFile(Factuur factuur, byte[] pdfData)
		{
			if (factuur == null)
			{
				throw new ArgumentNullException(nameof(factuur));
			}

			// An empty byte array is rejected here too, and it also raises ArgumentNullException
			// rather than ArgumentException.
			if ((pdfData == null) || (pdfData.Length == 0))
			{
				throw new ArgumentNullException(nameof(pdfData));
			}

			string filePath = CreateFactuurFilePath(factuur);

			WriteBytesFile(filePath, pdfData);
		}

		public void WriteSpecificatieFile(Factuur factuur, byte[] specificatiePdfData)
		{
			if (factuur == null)
			{
				throw new ArgumentNullException(nameof(factuur));
			}

			if ((specificatiePdfData == null) || (specificatiePdfData.Length == 0))
			{
				throw new ArgumentNullException(nameof(specificatiePdfData));
			}

			// The argument checks run first. A valid PDF is still refused with
			// InvalidOperationException when the invoice is not marked as having a specification.
			if (!factuur.HeeftSpecificatie)
			{
				throw new InvalidOperationException(Resources.ErrorMessages.FactuurHeeftGeenSpecificatie);
			}

			string filePath = CreateSpecificatieFilePath(factuur);

			WriteBytesFile(filePath, specificatiePdfData);
		}

		public void WriteUblFile(Factuur factuur, string ublData)
		{
			if (factuur == null)
			{
				throw new ArgumentNullException(nameof(factuur));
			}

			if (string.IsNullOrEmpty(ublData))
			{
				throw new ArgumentException(string.Format(Resources.ErrorMessages.ArgumentNullOrEmpty, nameof(ublData)), nameof(ublData));
			}

			if (!factuur.HeeftEmailUblBijlage)
			{
				throw new InvalidOperationException(Resources.ErrorMessages.FactuurHeeftGeenUbl);
			}

			// Only invoices in status Definitief, VerzendenOpHold or Verzonden may get a UBL file.
			// A Concept invoice throws even when HeeftEmailUblBijlage is true.
			if ((factuur.Status != Factuurstatus.Definitief) && (factuur.Status != Factuurstatus.VerzendenOpHold) && (factuur.Status != Factuurstatus.Verzonden))
			{
				throw new InvalidOperationException(Resources.ErrorMessages.FactuurNietDefinitief);
			}

			string filePath = CreateUblFilePath(factuur);

			WriteTextFile(filePath, ublData);
		}

		/// <summary>
		/// Overwrites any existing file at the path. The empty-data check makes the writer refuse
		/// to produce a zero-length text file.
		/// </summary>
		private void WriteTextFile(string filePath, string data)
		{
			if (string.IsNullOrEmpty(filePath))
			{
				throw new ArgumentException(string.Format(Resources.ErrorMessages.ArgumentNullOrEmpty, nameof(filePath)), nameof(filePath));
			}

			if (string.IsNullOrEmpty(data))
			{
				throw new ArgumentNullException(nameof(data));
			}

			// For a path from CreateFilePath this is the relation folder. For example,
			// root\42\Factuur F100.pdf gives root\42.
			string directoryPath = Path.GetDirectoryName(filePath);
			EnsureDirectoryExists(directoryPath);

			File.WriteAllText(filePath, data);
		}

		private void WriteBytesFile(string filePath, byte[] data)
		{
			if (string.IsNullOrEmpty(filePath))
			{
				throw new ArgumentException(string.Format(Resources.ErrorMessages.ArgumentNullOrEmpty, nameof(filePath)), nameof(filePath));
			}

			// Unlike the text writer, this accepts an empty array. The public PDF writers reject
			// empty arrays before they get here.
			if (data == null)
			{
				throw new ArgumentNullException(nameof(data));
			}

			string directoryPath = Path.GetDirectoryName(filePath);
			EnsureDirectoryExists(directoryPath);

			File.WriteAllBytes(filePath, data);
		}

		/// <summary>
		/// Creates the target folder on demand. The root is checked first because
		/// Directory.CreateDirectory also creates missing parent folders, so a vanished dossier
		/// root would otherwise be silently recreated as an empty folder.
		/// </summary>
		private void EnsureDirectoryExists(string directoryPath)
		{
			if (string.IsNullOrEmpty(directoryPath))
			{
				throw new ArgumentException(string.Format(Resources.ErrorMessages.ArgumentNullOrEmpty, nameof(directoryPath)), nameof(directoryPath));
			}

			if (!Directory.Exists(_dossierPath))
			{
				throw new DirectoryNotFoundException(string.Format(Resources.ErrorMessages.FactuurdossierDirectoryNotFound, _dossierPath));
			}

			// An existing folder needs no action, so repeated writes to the same relation cost
			// only this check.
			if (Directory.Exists(directoryPath))
			{
				return;
			}

			DirectoryInfo directoryInfo = Directory.CreateDirectory(directoryPath);
			if (!directoryInfo.Exists)
			{
				throw new DirectoryNotFoundException(string.Format(Resources.ErrorMessages.FactuurdossierDirectoryNotFound, directoryPath));
			}
		}
		
		/// <summary>
		/// Only tests whether the Sjabloon file exists, without reading it.
		/// </summary>
		public bool HeeftFactuursjabloon(Factuur factuur)
		{
			if (factuur == null)
			{
				throw new ArgumentNullException(nameof(factuur));
			}

			string filePath = CreateSjabloonFilePath(factuur);

			return File.Exists(filePath);
		}

		/// <summary>
		/// Each read method throws FileNotFoundException carrying the expected path instead of
		/// returning null.
		/// </summary>
		public string ReadFactuursjabloon(Factuur factuur)
		{
			if (factuur == null)
			{
				throw new ArgumentNullException(nameof(factuur));
			}

			string filePath = CreateSjabloonFilePath(factuur);

			if (!File.Exists(filePath))
			{
				throw new FileNotFoundException(Resources.ErrorMessages.FactuursjabloonFileNotFound, filePath);
			}

			return File.ReadAllText(filePath);
		}

		public byte[] ReadFactuurFile(Factuur factuur)
		{
			if (factuur == null)
			{
				throw new ArgumentNullException(nameof(factuur));
			}

			string filePath = CreateFactuurFilePath(factuur);

			if (!File.Exists(filePath))
			{
				throw new FileNotFoundException(Resources.ErrorMessages.FactuurFileNotFound, filePath);
			}

			return File.ReadAllBytes(filePath);
		}

		public byte[] ReadSpecificatieFile(Factuur factuur)
		{
			if (factuur == null)
			{
				throw new ArgumentNullException(nameof(factuur));
			}

			string filePath = CreateSpecificatieFilePath(factuur);

			if (!File.Exists(filePath))
			{
				throw new FileNotFoundException(Resources.ErrorMessages.SpecificationFileNotFound, filePath);
			}

			return File.ReadAllBytes(filePath);
		}

		public string ReadUblFile(Factuur factuur)
		{
			if (factuur == null)
			{
				throw new ArgumentNullException(nameof(factuur));
			}

			string filePath = CreateUblFilePath(factuur);

			if (!File.Exists(filePath))
			{
				throw new FileNotFoundException(Resources.ErrorMessages.UblFileNotFound, filePath);
			}

			return File.ReadAllText(filePath);
		}

		public bool UblFileExists(Factuur factuur)
		{
			if (factuur == null)
			{
				throw new ArgumentNullException(nameof(factuur));
			}

			string filePath = CreateUblFilePath(factuur);

			return File.Exists(filePath);
		}

		/// <summary>
		/// Rebuilds the attachment collection from what is on disk. Each entry gets FileName and
		/// DossierFilePath, sorted by path with the default string comparer. A missing or empty
		/// folder yields an empty collection, never null.
		/// </summary>
		public void LoadEmailbijlagen(Factuur factuur)
		{
			if (factuur == null)
			{
				throw new ArgumentNullException(nameof(factuur));
			}

			var directoryPath = CreateEmailbijlagenDirectoryPath(factuur);

			if (Directory.Exists(directoryPath))
			{
				var filePaths = Directory.GetFiles(directoryPath);

				if (filePaths.Length > 0)
				{
					// Example: folder root\42\Bijlagen 7 holding b.pdf and a.pdf gives a.pdf
					// first, with DossierFilePath root\42\Bijlagen 7\a.pdf.
					factuur.Emailbijlagen = new FactuurEmailbijlageCollection((filePaths.OrderBy(filePath => filePath)).Select(filePath => new FactuurEmailbijlage {FileName = Path.GetFileName(filePath), DossierFilePath = CreateEmailbijlageFilePath(factuur, Path.GetFileName(filePath))}).ToArray());
					return;
				}
			}

			factuur.Emailbijlagen = new FactuurEmailbijlageCollection();
		}

		/// <summary>
		/// Syncs the attachment folder with the in-memory collection. Added entries are copied from
		/// their SourceFilePath, and deleted ones are removed from disk. The collection is then
		/// reloaded from the folder, and an emptied folder is removed. It does nothing when the
		/// collection is null or reports no changes.
		/// </summary>
		public void UpdateEmailbijlagen(Factuur factuur)
		{
			if (factuur == null)
			{
				throw new ArgumentNullException(nameof(factuur));
			}

			if ((factuur.Emailbijlagen == null) || (!factuur.Emailbijlagen.HasChanges))
			{
				return;
			}

			var directoryPath = CreateEmailbijlagenDirectoryPath(factuur);

			EnsureDirectoryExists(directoryPath);

			foreach (FactuurEmailbijlage bijlage in factuur.Emailbijlagen.Where(bijlage => bijlage.IsAdded))
			{
				string destFileName = CreateEmailbijlageFilePath(factuur, bijlage.FileName);

				// Overwrites an existing file with the same name. Clearing the attributes drops a
				// read-only flag carried over from the source, which would otherwise make
				// File.Delete fail on a later removal.
				File.Copy(bijlage.SourceFilePath, destFileName, true);
				File.SetAttributes(destFileName, FileAttributes.Normal);
			}

			// Only files that still exist are deleted, so an entry whose file is already gone
			// causes no error.
			foreach (FactuurEmailbijlage bijlage in factuur.Emailbijlagen.DeletedBijlagen.Where(bijlage => File.Exists(bijlage.DossierFilePath)))
			{
				File.Delete(bijlage.DossierFilePath);
			}

			// Replaces Emailbijlagen with what is actually on disk, so the emptiness check below
			// sees the real file count.
			LoadEmailbijlagen(factuur);

			if ((factuur.Emailbijlagen == null) || (!factuur.Emailbijlagen.Any()))
			{
				// Deletes recursively so no empty Bijlagen folder is left behind for this invoice.
				if (Directory.Exists(directoryPath))
				{
					Directory.Delete(directoryPath, true);
				}
			}
		}

		/// <summary>
		/// The delete methods do nothing when the file or folder is already absent.
		/// </summary>
		public void DeleteEmailbijlagen(Factuur factuur)
		{
			if (factuur == null)
			{
				throw new ArgumentNullException(nameof(factuur));
			}

			var directoryPath = CreateEmailbijlagenDirectoryPath(factuur);

			if (Directory.Exists(directoryPath))
			{
				Directory.Delete(directoryPath, true);
			}
		}

		public void DeleteSjabloonFile(Factuur factuur)
		{
			if (factuur == null)
			{
				throw new ArgumentNullException(nameof(factuur));
			}

			string filePath = CreateSjabloonFilePath(factuur);

			if (File.Exists(filePath))
			{
				File.Delete(filePath);
			}
		}

		public void DeleteFactuurFile(Factuur factuur)
		{
			if (factuur == null)
			{
				throw new ArgumentNullException(nameof(factuur));
			}

			string filePath = CreateFactuurFilePath(factuur);

			if (File.Exists(filePath))
			{
				File.Delete(filePath);
			}
		}

		public void DeleteSpecificatieFile(Factuur factuur)
		{
			if (factuur == null)
			{
				throw new ArgumentNullException(nameof(factuur));
			}

			string filePath = CreateSpecificatieFilePath(factuur);

			if (File.Exists(filePath))
			{
				File.Delete(filePath);
			}
		}

		public void DeleteUblFile(Factuur factuur)
		{
			if (factuur == null)
			{
				throw new ArgumentNullException(nameof(factuur));
			}

			string filePath = CreateUblFilePath(factuur);

			if (File.Exists(filePath))
			{
				File.Delete(filePath);
			}
		}

		public string CreateSjabloonFilePath(Factuur factuur)
		{
			if (factuur == null)
			{
				throw new ArgumentNullException(nameof(factuur));
			}

			// Named after the invoice ID, not Referentie. For example, ID 7 with relation 42 gives
			// root\42\Sjabloon Concept 7.xml.
			string fileName = string.Format("Sjabloon Concept {0}.xml", factuur.ID);

			return CreateFilePath(factuur.Relatie, fileName);
		}

		public string CreateFactuurFilePath(Factuur factuur)
		{
			if (factuur == null)
			{
				throw new ArgumentNullException(nameof(factuur));
			}

			// For example, Referentie F100 gives Factuur F100.pdf. The UBL file has the same base
			// name and differs only by its .xml extension.
			string fileName = "Factuur " + factuur.Referentie + ".pdf";

			return CreateFilePath(factuur.Relatie, fileName);
		}

		public string CreateSpecificatieFilePath(Factuur factuur)
		{
			if (factuur == null)
			{
				throw new ArgumentNullException(nameof(factuur));
			}

			string fileName = "Factuurspecificatie " + factuur.Referentie + ".pdf";

			return CreateFilePath(factuur.Relatie, fileName);
		}

		public string CreateUblFilePath(Factuur factuur)
		{
			if (factuur == null)
			{
				throw new ArgumentNullException(nameof(factuur));
			}

			string fileName = "Factuur " + factuur.Referentie + ".xml";

			return CreateFilePath(factuur.Relatie, fileName);
		}

		public string CreateEmailbijlageFilePath(Factuur factuur, string fileName)
		{
			if (factuur == null)
			{
				throw new ArgumentNullException(nameof(factuur));
			}

			// fileName is not checked here. Path.Combine throws ArgumentNullException for a null
			// name.
			return Path.Combine(CreateEmailbijlagenDirectoryPath(factuur), fileName);
		}

		private string CreateEmailbijlagenDirectoryPath(Factuur factuur)
		{
			if (factuur == null)
			{
				throw new ArgumentNullException(nameof(factuur));
			}

			var directoryName = string.Format("Bijlagen {0}", factuur.ID);

			// factuur.Relatie is dereferenced directly, so it must be loaded before any attachment
			// path is built.
			return Path.Combine(_dossierPath, (factuur.Relatie.ID).ToString(), directoryName);
		}

		/// <summary>
		/// Lays out every invoice file as root\&lt;Relatie.ID&gt;\&lt;fileName&gt;.
		/// </summary>
		private string CreateFilePath(Relatie relatie, string fileName)
		{
			if (relatie == null)
			{
				throw new ArgumentNullException(nameof(relatie));
			}

			if (string.IsNullOrEmpty(fileName))
			{
				throw new ArgumentException(string.Format(Resources.ErrorMessages.ArgumentNullOrEmpty, nameof(fileName)), nameof(fileName));
			}

			return Path.Combine(_dossierPath, (relatie.ID).ToString(), fileName);
		}

		/// <summary>
		/// Returns false together with a Dutch user message at the first step that fails. exception
		/// holds the caught error, or null when nothing was thrown (a missing root or a wrong
		/// read-back). A failed step returns at once, so a test folder or file created before it
		/// stays on disk.
		/// </summary>
		public bool CheckDossierAccess(out string errorMessage, out Exception exception)
		{
			if (!Directory.Exists(_dossierPath))
			{
				exception = null;
				errorMessage = "De map die voor het factuurdossier in de instellingen is vastgelegd, bestaat niet: \r\n" + _dossierPath;

				return false;
			}

			// The test folder is named after the current user's Gebruikersnaam, so users with
			// different names probe different folders. TrimEnd removes only trailing whitespace
			// from the combined name.
			var tempMapNaam = "Test_" + ApplicationState.Current.Gebruiker.Gebruikersnaam;
			tempMapNaam = tempMapNaam.TrimEnd();
			var tempMapPad = Path.Combine(_dossierPath, tempMapNaam);

			// Submap toevoegen.
			try
			{
				Directory.CreateDirectory(tempMapPad);
			}
			catch (Exception ex)
			{
				exception = ex;
				errorMessage = string.Format("U heeft onvoldoende toegangsrechten voor de map van het factuurdossier: \r\n{0}\r\n\r\n{1}", _dossierPath, "U kunt geen submappen aanmaken.");

				return false;
			}

			// Bestand aanmaken.
			var tempBestand = Path.Combine(tempMapPad, "Test.xml");

			try
			{
				// Goes through WriteTextFile, so the probe uses the same EnsureDirectoryExists
				// path as real writes.
				WriteTextFile(tempBestand, "<Test />");
			}
			catch (Exception ex)
			{
				exception = ex;
				errorMessage = string.Format("U heeft onvoldoende toegangsrechten voor de map van het factuurdossier: \r\n{0}\r\n\r\n{1}", _dossierPath, "U kunt geen bestanden aanmaken.");

				return false;
			}

			// Bestand lezen.
			try
			{
				var inhoud = File.ReadAllText(tempBestand);

				// A file that reads back with different content counts as no read access, even
				// though no exception was raised.
				if (inhoud != "<Test />")
				{
					exception = null;
					errorMessage = string.Format("U heeft onvoldoende toegangsrechten voor de map van het factuurdossier: \r\n{0}\r\n\r\n{1}", _dossierPath, "U kunt geen bestanden lezen.");

					return false;
				}
			}
			catch (Exception ex)
			{
				exception = ex;
				errorMessage = string.Format("U heeft onvoldoende toegangsrechten voor de map van het factuurdossier: \r\n{0}\r\n\r\n{1}", _dossierPath, "U kunt geen bestanden lezen.");

				return false;
			}

			// Bestand verwijderen.
			if (File.Exists(tempBestand))
			{
				try
				{
					File.Delete(tempBestand);
				}
				catch (Exception ex)
				{
					exception = ex;
					errorMessage = string.Format("U heeft onvoldoende toegangsrechten voor de map van het factuurdossier: \r\n{0}\r\n\r\n{1}", _dossierPath, "U kunt geen bestanden verwijderen.");

					return false;
				}
			}

			// Submap verwijderen.
			if (Directory.Exists(tempMapPad))
			{
				try
				{
					// Deletes without recursion, so it fails if anything is still left in the test
					// folder.
					Directory.Delete(tempMapPad);
				}
				catch (Exception ex)
				{
					exception = ex;
					errorMessage = string.Format("U heeft onvoldoende toegangsrechten voor de map van het factuurdossier: \r\n{0}\r\n\r\n{1}", _dossierPath, "U kunt geen submappen verwijderen.");

					return false;
				}
			}

			errorMessage = null;
			exception = null;

			return true;
		}
	}
}
