using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using BRANODEX.Facturatie.Domain;

namespace PM_Facturatie.BusinessLogic
{
	/// <summary>
	/// Resolves VAT codes and rates. The constructor fills the context's Local caches, which the
	/// reverse-charge lookup reads without querying the database.
	/// </summary>
	public class BtwService
	{
		private Entities dbContext;
		
		public BtwService(Entities dbContext)
		{
			this.dbContext = dbContext;

			// Loads only when the local cache is empty, so a shared context that already holds
			// entities is not reloaded.
			if (!dbContext.BtwCodes.Local.Any())
			{
				dbContext.BtwCodes.Load();
			}

			if (!dbContext.BtwCodePercentages.Local.Any())
			{
				dbContext.BtwCodePercentages.Load();
			}
		}
		
		/// <summary>
		/// Haal correcte BTW code en werkcode mbv BTW type seach algoritme
		/// (zie ook BMND-109)
		/// </summary>
		public BtwCode GetBtwCode(Werkcode werkcode, BtwType btwType)
		{
			// Lookup order: the work code's own mapping for this VAT type, then its group, then
			// the VAT type's default. A mapping row with a null BtwCode counts as absent.
			var result = werkcode.WerkcodeBtwTypen.FirstOrDefault(w => w.BtwTypeID == btwType.ID);
			if(result != null && result.BtwCode != null)
				return result.BtwCode;
			return GetBtwCode(werkcode.Werkcodegroep, btwType);
		}
		
		/// <summary>
		/// Haal correcte BTW code en artikel mbv BTW type seach algoritme
		/// (zie ook BMND-132)
		/// </summary>
		public BtwCode GetBtwCode(Artikel artikel, BtwType btwType)
		{
			var result = artikel.ArtikelBtwTypen.FirstOrDefault(a => a.BtwTypeID == btwType.ID);
			if(result != null && result.BtwCode != null)
				return result.BtwCode;
			// An article falls back to its work code group rather than to a work code.
			return GetBtwCode(artikel.Werkcodegroep, btwType);
		}

		/// <summary>
		/// Haal correcte BTW code en werkcodegroep mbv BTW type seach algoritme
		/// (zie ook BMND-110)
		/// </summary>
		public BtwCode GetBtwCode(Werkcodegroep werkcodegroep, BtwType btwType)
		{
			if (werkcodegroep != null)
			{
				var result = werkcodegroep.WerkcodegroepBtwTypen.FirstOrDefault(w => w.BtwTypeID == btwType.ID);

				if (result != null && result.BtwCode != null)
				{
					return result.BtwCode;
				}
			}

			return btwType.BtwCode;
		}

		/// <summary>
		/// Hal correcte BTW code en abonnementsartikel mbv BTW type seach algoritme
		/// </summary>
		public BtwCode GetBtwCode(Abonnementsartikel artikel, BtwType btwType)
		{
			var result = artikel.ArtikelBtwTypen.FirstOrDefault(a => a.BtwTypeID == btwType.ID);
			if (result != null && result.BtwCode != null)
				return result.BtwCode;
			// Subscription articles skip the group level and fall back straight to the VAT type
			// default.
			return btwType.BtwCode;
		}

		/// <summary>
		/// Haal BTW code + percentage
		/// </summary>
		public BtwCodePlusPercentage GetBtwCodePlusPercentage(Werkcode werkcode, Factuur factuur, DateTime datum)
		{
			// Reverse charge overrides any article or work code mapping. The result is null when
			// no reverse-charge code is loaded.
			if (factuur.IsBtwVerlegd)
			{
				return CreateVerlegdBtwCodePlusPercentage(factuur);
			}

			var btwCode = GetBtwCode(werkcode, factuur.Relatie.Klant.BtwType);
			return GetBtwCodePlusPercentage(btwCode, datum);
		}

		/// <summary>
		/// Haal BTW code + percentage
		/// </summary>
		public BtwCodePlusPercentage GetBtwCodePlusPercentage(Artikel artikel, Factuur factuur, DateTime datum)
		{
			if (factuur.IsBtwVerlegd)
			{
				return CreateVerlegdBtwCodePlusPercentage(factuur);
			}

			var btwCode = GetBtwCode(artikel, factuur.Relatie.Klant.BtwType);
			return GetBtwCodePlusPercentage(btwCode, datum);
		}

		/// <summary>
		/// Haal BTW code + percentage
		/// </summary>
		public BtwCodePlusPercentage GetBtwCodePlusPercentage(Werkcodegroep werkcodegroep, Factuur factuur, DateTime datum)
		{
			if (factuur.IsBtwVerlegd)
			{
				return CreateVerlegdBtwCodePlusPercentage(factuur);
			}

			var btwCode = GetBtwCode(werkcodegroep, factuur.Relatie.Klant.BtwType);
			return GetBtwCodePlusPercentage(btwCode, datum);
		}

		/// <summary>
		/// Haal BTW code + percentage
		/// </summary>
		public BtwCodePlusPercentage GetBtwCodePlusPercentage(Abonnementsartikel artikel, Factuur factuur, DateTime datum)
		{
			if (factuur.IsBtwVerlegd)
			{
				return CreateVerlegdBtwCodePlusPercentage(factuur);
			}

			var btwCode = GetBtwCode(artikel, factuur.Relatie.Klant.BtwType);
			return GetBtwCodePlusPercentage(btwCode, datum);
		}

		/// <summary>
		/// Haal BTW code + percentage
		/// </summary>
		public BtwCodePlusPercentage GetBtwCodePlusPercentage(BtwCode btwCode, DateTime datum)
		{
			if (btwCode == null)
			{
				return null;
			}

			// Only "Hoog" codes carry a dated rate; every other type gets a rate of 0.
			if (btwCode.TypeIdentifier != BtwCodeTypeIdentifier.Hoog)
			{
				return new BtwCodePlusPercentage(btwCode, 0M);
			}

			if (btwCode.BtwCodePercentages == null)
			{
				return null;
			}

			// Picks the first period whose start is on or before the date and whose end is on or
			// after it, or open-ended. Overlapping periods give whichever comes first.
			var btwCodePercentage = btwCode.BtwCodePercentages
				.FirstOrDefault(b => b.Startdatum <= datum &&
				                ((b.Einddatum.HasValue && b.Einddatum >= datum) || b.Einddatum == null));

			if (btwCodePercentage == null)
			{
				// A "Hoog" code with no period covering the date gets the single-argument
				// constructor, unlike the explicit 0 used above.
				return new BtwCodePlusPercentage(btwCode);
			}

			return new BtwCodePlusPercentage(btwCode, btwCodePercentage.Percentage);
		}

		/// <summary>
		/// Haal een lijst met geldige BTW codes
		/// </summary>
		/// <param name="isBtwVerlegd">True indien factuur BTW verlegd is</param>
		/// <returns>Geldige BTW codes</returns>
		public List<BtwCodePlusPercentage> GetSelectionList(Boolean isBtwVerlegd)
		{
			if (isBtwVerlegd)
			{
				// Reverse-charge invoices may only choose reverse-charge codes, each with a rate
				// of 0.
				return dbContext.BtwCodes.Where(b => b.TypeID == (int)BtwCodeTypeIdentifier.Verlegd).ToList().Select(b => new BtwCodePlusPercentage(b, 0)).ToList();
			}

			// Lijst met BTW codes (hoog), ordered by naam.
			var btwCodesHoog =
				dbContext.BtwCodePercentages
					.Include(b => b.BtwCode)
					.Where(b => b.BtwCode.TypeID == (int)BtwCodeTypeIdentifier.Hoog)
					.Distinct()
					.OrderBy(b => b.BtwCode.Naam)
					.ToList().Select(b => new BtwCodePlusPercentage(b.BtwCode, b.Percentage)).ToList();

			// Lijst met BTW codes (laag), ordered by naam.
			var btwCodesLaag =
				dbContext.BtwCodes
					.Where(b => b.TypeID == (int)BtwCodeTypeIdentifier.Laag)
					.OrderBy(b => b.Naam)
					.ToList().Select(b => new BtwCodePlusPercentage(b, 0)).ToList();

			// Union removes duplicates by BtwCodePlusPercentage equality and keeps the "Hoog"
			// entries before the "Laag" entries.
			return btwCodesHoog.Union(btwCodesLaag).ToList();
		}

		private BtwCodePlusPercentage CreateVerlegdBtwCodePlusPercentage(Factuur factuur)
		{
			// SingleOrDefault throws if more than one reverse-charge code is loaded.
			var btwCodeVerlegd = dbContext.BtwCodes.Local.SingleOrDefault(b => b.TypeIdentifier == BtwCodeTypeIdentifier.Verlegd);
			if (btwCodeVerlegd == null)
			{
				return null;
			}

			return new BtwCodePlusPercentage(btwCodeVerlegd, 0);
		}
	}
}
