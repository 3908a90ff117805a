/*
 * Holds one account line of the XML trial balance written by SnelStartOnlineConnector, with
 * element names fixed by the XmlElement attributes.
 */
using System.Xml.Serialization;

namespace BRANODEX.Connect.SnelStartOnline
{
    public class LedgerAccountBalance
    {
        [XmlElement("Code")]
        public string Code { get; set; }

        [XmlElement("RgsCode")]
        public string RgsCode { get; set; }

        [XmlElement("Description")]
        public string Description { get; set; }

        [XmlElement("Debit")]
        public decimal Debit { get; set; }

        [XmlElement("Credit")]
        public decimal Credit { get; set; }

        /// <summary>
        /// Saldo is debit minus credit; a debit of 150.00 and a credit of 40.00 give 110.00.
        /// </summary>
        public override string ToString() => $"{Code} - {Description} (Debit: {Debit:0.00}, Credit: {Credit:0.00}, Saldo: {Debit - Credit:0.00}, RgsCode: {RgsCode})";
    }
}
