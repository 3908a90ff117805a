/*
 * Holds the Entities database context passed to its constructor.
 */
using BRANODEX.Facturatie.Domain;

namespace PM_Facturatie.BusinessLogic
{
	public class ArtikelService
	{
		private Entities dbContext;

		public ArtikelService(Entities dbContext)
		{
			this.dbContext = dbContext;
		}
	}
}
