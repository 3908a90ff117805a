using System.Collections.Generic;
using System.Data.SqlClient;
using System.Linq;
using BRANODEX.Domain;

namespace BRANODEX.Services
{
    /// <summary>
    /// Subcode service.
    /// </summary>
    public class SubcodeService
    {
        /// <summary>
        /// Bijhorende PM-dbcontext. 
        /// </summary>
        private Entities dbContext;

        /// <summary>
        /// The context is not created here and is not disposed by this service; its owner controls
        /// its lifetime.
        /// </summary>
        public SubcodeService(Entities dbContext)
        {
            this.dbContext = dbContext;
        }
        
        /// <summary>
        /// Deze haalt de subcodes op voor leningen.
        /// </summary>
        /// <returns>De lijst met leningen subcodes.</returns>
        /// <param name="relatieID">Relatie ID.</param>
        public List<Subcode> GetSubcodesForLening(int relatieID)
        {
            return GetSubcodes(relatieID, SubcodeType.Lening);
        }
        
        /// <summary>
        /// Deze haalt de subcodes op voor deelnemingen.
        /// </summary>
        /// <returns>De lijst met deelnemingen subcodes.</returns>
        /// <param name="relatieID">Relatie ID.</param>
        public List<Subcode> GetSubcodesForDeelneming(int relatieID)
        {
            // Loan and participation codes are merged here, while GetSubcodesForLening only
            // returns loan codes. Union uses Subcode equality, so objects built by two queries may
            // both stay in the list.
            var subcodesForDeelneming = GetSubcodes(relatieID, SubcodeType.Deelneming);
            var subcodesVoorLeningenEnDeelnemingen = GetSubcodes(relatieID, SubcodeType.Beide);

            return subcodesForDeelneming.Union(subcodesVoorLeningenEnDeelnemingen).ToList();
        }
        
        /// <summary>
        /// Deze haalt de subcodes op voor een gegeven relatie ID en het gegeven subcode type.
        /// </summary>
        /// <returns>De subcodes.</returns>
        /// <param name="relatieID">Relatie ID.</param>
        /// <param name="subcodeType">Subcode type.</param>
        private List<Subcode> GetSubcodes(int relatieID, SubcodeType subcodeType)
        {
            // {0} and {1} are sent by SqlQuery as SQL parameters, not pasted into the text. The
            // left joins keep a subcode even without a bridge or Dutch account, and then the
            // account fields are null.
            var sql = @"
SELECT DISTINCT 
tblLeningenSubcode.SubID AS ID, tblLeningenSubcode.Subcode AS Code, CAST(tblLeningenSubcode.iTBV AS integer) AS TypeID, 
bb_accountscheme.JournalCode AS Grootboekrekeningnummer, bb_accountscheme.Description AS Omschrijving
FROM tblLeningenSubcode
LEFT OUTER JOIN bb_bridge ON bb_bridge.CompanyID = {0} AND bb_bridge.BridgeCode = tblLeningenSubcode.Subcode
LEFT OUTER JOIN bb_accountscheme ON bb_accountscheme.CompanyID = {0} AND bb_accountscheme.JournalCode = bb_bridge.JournalCode AND bb_accountscheme.LanguageID = 'NL'
WHERE tblLeningenSubcode.iTBV = {1}
ORDER BY tblLeningenSubcode.SubID";

            // The relation ID filters the bridge and account rows on CompanyID, and the subcode
            // type filters on iTBV.
            var result = dbContext.Database.SqlQuery<SubcodeView>(sql, relatieID, subcodeType);
            if (result == null)
            {
                return null;
            }

            var data = result.ToList();
            // One row per account comes back, so rows are grouped back to one subcode with its
            // list of accounts. Example: a code linked to two accounts gives one Subcode with two
            // ledger accounts.
            return data
                    .GroupBy(s => new { s.ID, s.Code, s.TypeID })
                    .Select(g => new Subcode { 
                            ID = g.Key.ID,
                            Code = g.Key.Code,
                            TypeID = g.Key.TypeID,
                            Grootboekrekeningen = g.Select(s => new Grootboekrekening { Nummer = s.Grootboekrekeningnummer, Omschrijving = s.Omschrijving })
                                .OrderBy(gb => gb.Nummer).ToList()
                        })
                    .OrderBy(s => s.ID).ToList();
        }
        
        /// <summary>
        /// Column aliases in the query must match these property names and types; ID is short, so
        /// SubID has to fit in a smallint.
        /// </summary>
        public class SubcodeView
        {
            public short ID { get; set; }
            public string Code { get; set; }
            public int TypeID { get; set; }
            public string Grootboekrekeningnummer { get; set; }
            public string Omschrijving { get; set; }
        }
    }
}
