/*
 * Forms the root of the exported XML; each entry is written as a repeated LedgerAccountBalance
 * element with no wrapping list element.
 */
using System.Collections.Generic;
using System.Xml.Serialization;

namespace BRANODEX.Connect.SnelStartOnline
{
    public class TrialBalance
    {
        [XmlElement("LedgerAccountBalance")]
        public List<LedgerAccountBalance> LedgerAccountBalances { get; set; } = new List<LedgerAccountBalance>();
    }
}
