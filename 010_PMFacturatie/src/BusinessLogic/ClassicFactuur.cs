/*
 * Carries one row of the classic invoice query and joins its document folder and name into a path,
 * or returns null when there is no name.
 */
using System.IO;

namespace PM_Facturatie.BusinessLogic
{
	public class ClassicFactuur
	{
		public int Factuurnummer { get; set; }
		
		public int? DocumentID { get; set; }
		
		public string DocumentNaam { get; set; }
		
		public string DocumentFolder { get; set; }
		
		public string DocumentPath
		{
			get
			{
				if (string.IsNullOrWhiteSpace(DocumentNaam))
				{
					return null;
				}
				
				return string.IsNullOrWhiteSpace(DocumentFolder)
					? DocumentNaam
					: Path.Combine(DocumentFolder, DocumentNaam);
			}
		}
	}
}
