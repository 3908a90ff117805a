using System.Collections.Generic;

namespace BRANODEX.Domain
{
    /// <summary>
    /// A subcode of tblLeningenSubcode with the ledger accounts its bridge code is linked to. It is
    /// read by SQL, not tracked by the context.
    /// </summary>
    public class Subcode
    {
        public short ID { get; set; }
        public string Code { get; set; }
        public int TypeID { get; set; }
        public string PmOmschrijving { get; set; }
        public SubcodeType Type => (SubcodeType)TypeID;
        public List<Grootboekrekening> Grootboekrekeningen { get; set; }

        public override string ToString() => Code;
    }
}
