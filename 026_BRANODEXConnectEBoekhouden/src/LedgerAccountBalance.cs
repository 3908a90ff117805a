/*
 * One exported row, written by XmlSerializer as Code, Description, Debit and Credit child elements
 * in the given Order.
 */
using System.Xml.Serialization;

namespace BRANODEX.Connect.EBoekhouden
{
    public class LedgerAccountBalance
    {
        [XmlElement(ElementName = "Code", Order = 1)]
        public string Code { get; set; }

        [XmlElement(ElementName = "Description", Order = 2)]
        public string Description { get; set; }

        [XmlElement(ElementName = "Debit", Order = 3)]
        public decimal Debit { get; set; }

        [XmlElement(ElementName = "Credit", Order = 4)]
        public decimal Credit { get; set; }

        /// <summary>
        /// Decimals here use the current culture, so the text can show a comma, unlike the XML, for
        /// example "1000 - Cash - (Debit: 12,50, Credit: 0)".
        /// </summary>
        public override string ToString()
        {
            return $"{Code} - {Description} - (Debit: {Debit}, Credit: {Credit})";
        }
    }
}
