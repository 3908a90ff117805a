/*
 * Holds one year's figures of a balance as read by XmlSerializer: opening, debit, credit and
 * closing amounts from child elements, and the reporting year from an attribute.
 */
using System;
using System.Xml.Serialization;


namespace BRANODEX.Connect.ExactOnline.Xml
{
	[Serializable]
	[XmlType(AnonymousType = true)]
	public class Year
	{
		[XmlElement("Open", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
		public decimal OpeningBalance { get; set; }

		[XmlElement("Debit", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
		public decimal Debit { get; set; }

		[XmlElement("Credit", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
		public decimal Credit { get; set; }

		/// <summary>
		/// A missing Close element leaves 0, which XmlClient treats as nothing to report.
		/// </summary>
		[XmlElement("Close", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
		public decimal ClosingBalance { get; set; }

		[XmlAttribute("ReportingYear", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
		public int ReportingYear { get; set; }
	}
}
