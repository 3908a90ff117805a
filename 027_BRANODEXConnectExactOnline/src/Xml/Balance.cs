/*
 * Maps one Balance element of the XML download: the account code from the code attribute, the
 * description, the lead code and a Years wrapper of Year entries.
 */
using System;
using System.Xml.Serialization;


namespace BRANODEX.Connect.ExactOnline.Xml
{
	[Serializable]
	[XmlType(AnonymousType = true)]
	[XmlRoot("Balance", Namespace = "", IsNullable = false)]
	public class Balance
	{
		[XmlElement("Description", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
		public string Description { get; set; }

		[XmlElement("LeadCode", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
		public string LeadCode { get; set; }

		/// <summary>
		/// XmlClient reads only the first Year in this array and ignores any others.
		/// </summary>
		[XmlArray("Years", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
		[XmlArrayItem("Year", Form = System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable = false)]
		public Year[] Years { get; set; }

		[XmlAttribute("code", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
		public string Code { get; set; }
	}
}
