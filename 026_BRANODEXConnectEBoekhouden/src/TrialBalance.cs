/*
 * Root of the XML export. XmlElement writes each balance as a repeated LedgerAccountBalance
 * element directly under TrialBalance, with no wrapping list element.
 */
using System.Collections.Generic;
using System.Xml.Serialization;

namespace BRANODEX.Connect.EBoekhouden
{
    public class TrialBalance
    {
        [XmlElement("LedgerAccountBalance")]
        public List<LedgerAccountBalance> LedgerAccountBalances { get; set; } = new List<LedgerAccountBalance>();
    }
}
