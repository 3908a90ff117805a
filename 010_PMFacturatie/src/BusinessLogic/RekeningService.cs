/*
 * Chooses the revenue account (Omzetrekening) and the VAT account (BtwRekening) for invoice lines,
 * going from the most specific setting to the most general. Item lookups first check the Werkcode,
 * Artikel or Abonnementsartikel setting for the pair of BtwType and BtwCode. They then fall back
 * to the Werkcodegroep where one applies, then to the account on the BtwCode, and last to the
 * default account in the context. Surcharge and discount lookups follow the same pattern, using
 * tables the constructor preloads. Lookups query the context's Local cache, loading it first where
 * needed.
 */
using BRANODEX.Facturatie.Domain;
using System.Data.Entity;
using System.Linq;

namespace PM_Facturatie.BusinessLogic
{
    public class RekeningService
    {
        private Entities dbContext;

        /// <summary>
        /// The Opslag and Korting lookups query only Local, so these tables are loaded up front. A
        /// load happens only when the local set is empty; if some rows are already tracked, the
        /// lookups see only those rows.
        /// </summary>
        public RekeningService(Entities dbContext)
        {
            this.dbContext = dbContext;

            if (!dbContext.OpslagBtwTypen.Local.Any()) dbContext.OpslagBtwTypen.Load();
            if (!dbContext.KortingBtwTypen.Local.Any()) dbContext.KortingBtwTypen.Load();
        }

        /// <summary>
        /// Trace for a Werkcode with no row matching the BtwType and BtwCode: its Werkcodegroep row
        /// is tried next, then BtwCode.Omzetrekening, then the default account. A null werkcode or
        /// btwCode jumps straight to the code-level lookup.
        /// </summary>
        public Omzetrekening GetOmzetrekening(BtwType btwType, Werkcode werkcode, BtwCode btwCode)
        {
            if (werkcode == null || btwCode == null) return GetOmzetrekening(btwCode);

            // A row matches only when both IDs are equal, and btwType must be non-null once rows
            // are compared. A matching row that has no account still falls through.
            WerkcodeBtwType werkcodeBtwType = werkcode.WerkcodeBtwTypen.FirstOrDefault(w => w.BtwTypeID == btwType.ID && w.BtwCodeID == btwCode.ID);
            if (werkcodeBtwType != null && werkcodeBtwType.Omzetrekening != null) return werkcodeBtwType.Omzetrekening;

            return GetOmzetrekening(btwType, werkcode.Werkcodegroep, btwCode);
        }

        public Omzetrekening GetOmzetrekening(BtwType btwType, Artikel artikel, BtwCode btwCode)
        {
            if (artikel == null || btwCode == null) return GetOmzetrekening(btwCode);

            ArtikelBtwType artikelBtwType = artikel.ArtikelBtwTypen.FirstOrDefault(w => w.BtwTypeID == btwType.ID && w.BtwCodeID == btwCode.ID);
            if (artikelBtwType != null && artikelBtwType.Omzetrekening != null) return artikelBtwType.Omzetrekening;

            // An Artikel falls back to its own Werkcodegroep, so item lines and hours lines can
            // share the settings of a group.
            return GetOmzetrekening(btwType, artikel.Werkcodegroep, btwCode);
        }

        public Omzetrekening GetOmzetrekening(BtwType btwType, Werkcodegroep werkcodegroep, BtwCode btwCode)
        {
            // A null group or code skips this step and goes to the code-level lookup.
            if (werkcodegroep != null && btwCode != null)
            {
                WerkcodegroepBtwType werkcodegroepBtwType = werkcodegroep.WerkcodegroepBtwTypen.FirstOrDefault(w => w.BtwTypeID == btwType.ID && w.BtwCodeID == btwCode.ID);
                if (werkcodegroepBtwType != null && werkcodegroepBtwType.Omzetrekening != null) return werkcodegroepBtwType.Omzetrekening;
            }

            return GetOmzetrekening(btwCode);
        }

        /// <summary>
        /// Of the item's three accounts, only the one for this factuurtype counts. If that account
        /// is empty, or the type is some other value, the lookup falls back to the BtwCode and
        /// never to a group.
        /// </summary>
        public Omzetrekening GetOmzetrekening(BtwType btwType, Abonnementsartikel artikel, AbonnementFactuurtype factuurtype, BtwCode btwCode)
        {
            if (artikel == null || btwCode == null) return GetOmzetrekening(btwCode);

            AbonnementsartikelBtwType artikelBtwType = artikel.ArtikelBtwTypen.FirstOrDefault(w => w.BtwTypeID == btwType.ID && w.BtwCodeID == btwCode.ID);
            if (artikelBtwType != null)
            {
                if (factuurtype == AbonnementFactuurtype.Enkelvoudig && artikelBtwType.OmzetrekeningEenmalig != null) return artikelBtwType.OmzetrekeningEenmalig;
                if (factuurtype == AbonnementFactuurtype.Periode && artikelBtwType.OmzetrekeningPeriodiek != null) return artikelBtwType.OmzetrekeningPeriodiek;
                if (factuurtype == AbonnementFactuurtype.AllIn && artikelBtwType.OmzetrekeningAllIn != null) return artikelBtwType.OmzetrekeningAllIn;
            }

            return GetOmzetrekening(btwCode);
        }

        public Omzetrekening GetOmzetrekening(BtwCode btwCode)
        {
            if (btwCode != null && btwCode.Omzetrekening != null) return btwCode.Omzetrekening;

            // Sorting by IsDefault descending puts a default account first. If none is marked, any
            // loaded account is returned. The accounts are loaded first when the context holds none.
            if (!dbContext.Omzetrekeningen.Local.Any()) dbContext.Omzetrekeningen.Load();
            return dbContext.Omzetrekeningen.Local.OrderByDescending(r => r.IsDefault).FirstOrDefault();
        }

        /// <summary>
        /// Only codes of type Betalend get a VAT account; a null code or any other type yields
        /// null.
        /// </summary>
        public BtwRekening GetBtwRekening(BtwCode btwCode)
        {
            if (btwCode == null) return null;
            if (btwCode.TypeIdentifier != BtwCodeTypeIdentifier.Betalend) return null;
            if (btwCode != null && btwCode.BtwRekening != null) return btwCode.BtwRekening;
            if (!dbContext.BtwRekeningen.Local.Any()) dbContext.BtwRekeningen.Load();
            return dbContext.BtwRekeningen.Local.OrderByDescending(r => r.IsDefault).FirstOrDefault();
        }

        public Omzetrekening GetOpslagKortingOmzetrekening(BtwType btwType, BtwCode btwCode, bool isKorting)
        {
            // isKorting true selects the discount chain, and false selects the surcharge chain.
            if (!isKorting) return GetOpslagOmzetrekening(btwType, btwCode);
            return GetKortingOmzetrekening(btwType, btwCode);
        }

        public Omzetrekening GetOpslagOmzetrekening(BtwType btwType, BtwCode btwCode)
        {
            // Unlike GetOmzetrekening, a null BTW code yields null here instead of the default
            // account.
            if (btwCode == null) return null;
            OpslagBtwType omzetrekeningtype = dbContext.OpslagBtwTypen.Local.FirstOrDefault(o => o.BtwTypeID == btwType.ID && o.BtwCodeID == btwCode.ID);
            if (omzetrekeningtype != null && omzetrekeningtype.Omzetrekening != null) return omzetrekeningtype.Omzetrekening;
            return GetOpslagOmzetrekening(btwCode);
        }

        /// <summary>
        /// Order: the code's surcharge account first, then its ordinary revenue account, then the
        /// default.
        /// </summary>
        public Omzetrekening GetOpslagOmzetrekening(BtwCode btwCode)
        {
            if (btwCode == null) return null;
            if (btwCode.OpslagOmzetrekening != null) return btwCode.OpslagOmzetrekening;
            return GetOmzetrekening(btwCode);
        }

        public Omzetrekening GetKortingOmzetrekening(BtwType btwType, BtwCode btwCode)
        {
            if (btwCode == null) return null;
            KortingBtwType omzetrekeningtype = dbContext.KortingBtwTypen.Local.FirstOrDefault(k => k.BtwTypeID == btwType.ID && k.BtwCodeID == btwCode.ID);
            if (omzetrekeningtype != null && omzetrekeningtype.Omzetrekening != null) return omzetrekeningtype.Omzetrekening;
            return GetKortingOmzetrekening(btwCode);
        }

        /// <summary>
        /// Same chain as the surcharge version, but using the code's discount account.
        /// </summary>
        public Omzetrekening GetKortingOmzetrekening(BtwCode btwCode)
        {
            if (btwCode == null) return null;
            if (btwCode.KortingOmzetrekening != null) return btwCode.KortingOmzetrekening;
            return GetOmzetrekening(btwCode);
        }
    }
}
