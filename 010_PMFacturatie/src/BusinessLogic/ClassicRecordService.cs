/*
 * Opens an invoice's legacy record. It queries the classic invoice row by number and opens the
 * linked Word document if that file exists; otherwise it launches the classic Access module with
 * tagged command-line arguments. Each failure shows a message dialog and stops, except a missing
 * Word file, which falls through to the classic module.
 */
using System;
using System.Data.Entity;
using System.Data.SqlClient;
using System.Linq;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.MVVM;
using BRANODEX.Configuration;
using System.Diagnostics;
using BRANODEX.Services;
using System.IO;
using BRANODEX;

namespace PM_Facturatie.BusinessLogic
{
	public class ClassicRecordService
	{
		private Entities dbContext;
		
		public ClassicRecordService(Entities dbContext)
		{
			this.dbContext = dbContext;
		}

		/// <summary>
		/// Open the classic factuur of this factuur, or the Word-factuur if applicable.
		/// </summary>
		/// <param name="factuur"></param>
		public void OpenFactuur(Factuur factuur)
		{
			var classicFactuur = GetClassicFactuur(factuur.Factuurnummer);
			if (classicFactuur == null)
			{
				WindowService.Current.ShowMessageDialog("Classic factuur niet gevonden.");
				return;
			}
			
			// Check if Word-factuur exists
			if (classicFactuur.DocumentPath != null)
			{
				if (OpenWordFactuur(classicFactuur))
				{
					return;
				}
			}

			OpenClassicFactuur(classicFactuur);
		}

		private bool OpenWordFactuur(ClassicFactuur classicFactuur)
		{
			// Open Word factuur. Provide option to view Classic factuur.
			if (!File.Exists(classicFactuur.DocumentPath))
			{
				var message = $"\r\nDe Word-factuur is niet gevonden:\r\n \r\n{classicFactuur.DocumentPath}\r\n\r\nDe standaard factuur layout zal worden geopend.";
				WindowService.Current.ShowMessageDialog(message);
				return false;
			}

			// Starting a document path opens it with the application the shell associates with
			// that file.
			Process.Start(classicFactuur.DocumentPath);
			return true;
		}

		private void OpenClassicFactuur(ClassicFactuur classicFactuur)
		{
			// Create file path
			string filePath = CreateClassicModuleFilePath();
			if (filePath == null)
			{
				return;
			}

			// Arguments are @-numbered fields closed by a final @. The quoted module path survives
			// spaces, and field 8 carries the invoice number.
			var cmdArg = $"\"{filePath}\" /cmd @1{"1"}@2{ApplicationState.Current.Gebruiker.ID}@3{ConfigService.Current.ProgPath}@4{ConfigService.Current.DataBaseDetails.ServerNaam}@5{ConfigService.Current.DataBaseDetails.DataBaseNaam}@6{ApplicationState.Current.Gebruiker.Gebruikersnaam}@7{0}@8{classicFactuur.Factuurnummer}@";

			// The Access executable is located separately, and the .mde module path is passed to
			// it as the first argument.
			var appPath = BRANODEX.Services.HelperService.GetOfficePath(OfficeComponent.Access);
			if (string.IsNullOrEmpty(appPath))
			{
				WindowService.Current.ShowMessageDialog("Pad naar MS Access niet gevonden.");
				return;
			}

			var startInfo = new ProcessStartInfo(appPath, cmdArg)
			{
				WindowStyle = ProcessWindowStyle.Normal,
				CreateNoWindow = false,
				UseShellExecute = true
			};

			var process = new Process { StartInfo = startInfo };
			process.Start();
		}
		
		private string CreateClassicModuleFilePath()
		{
			if (string.IsNullOrEmpty(ConfigService.Current.ClassicPath))
			{
				WindowService.Current.ShowMessageDialog("ClassicPath in instellingen is leeg.");
				return null;
			}

			// The module file name is fixed; an empty ClassicPath or a missing file stops here
			// with a message before Access is looked up.
			var filePath = Path.Combine(ConfigService.Current.ClassicPath, "BRANODEX-Record.mde");
			if (!File.Exists(filePath))
			{
				string content = $"Classic Record module niet gevonden:\r\n{filePath}";
				WindowService.Current.ShowMessageDialog(content);
				return null;
			}

			return filePath;
		}
		
		private ClassicFactuur GetClassicFactuur(string factuurnummer)
		{
			// The left join keeps invoices that have no linked document; their name columns come
			// back null, so DocumentPath is null and OpenFactuur skips the Word step.
			var sql = @"
SELECT 
FaktuurNr AS Factuurnummer, 
tblDocs.Doc_id AS DocumentID, 
tblDocs.Naam AS DocumentNaam, 
tblDocs.Pad AS DocumentFolder 
FROM tblFakturenKop
LEFT OUTER JOIN tblDocs on tblDocs.Doc_id = tblFakturenKop.GekoppeldeDocID
WHERE FaktuurNr = @factuurnummer";
			
			// A null number is sent as DBNull, and an equality test against NULL matches no row
			// under standard SQL null comparison.
			var docIDParameter = new SqlParameter("@factuurnummer", (object)factuurnummer ?? DBNull.Value);
			var classicFacturen = dbContext.Database.SqlQuery<ClassicFactuur>(sql, docIDParameter);
			// Returns null when no invoice row exists, which OpenFactuur reports; two rows with
			// the same number throw.
			return classicFacturen.SingleOrDefault();
		}
	}
}
