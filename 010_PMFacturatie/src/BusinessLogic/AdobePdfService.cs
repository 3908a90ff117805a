/*
 * Builds a new two-entry lookup on each call, pairing each PDF viewer's display name with a
 * boolean viewer flag.
 */
using System.Collections.Generic;

namespace PM_Facturatie.BusinessLogic
{
	public static class AdobePdfService
	{
		public static Dictionary<string, bool> GetPdfDisplayViews()
		{
			// bool: true - IE
			//		false - Adobe Reader
			return new Dictionary<string, bool>
				   {
					   { "Adobe Reader", false },
					   { "Internet Explorer", true }
				   };
		}
	}
}
