/*
 * Root of the XML balance download: an eExact element whose Balances wrapper holds the Balance
 * entries XmlClient walks through.
 */
using System;
using System.Xml.Serialization;


namespace BRANODEX.Connect.ExactOnline.Xml
{
	[Serializable]
	[XmlType(AnonymousType = true)]
	[XmlRoot("eExact", Namespace = "", IsNullable = false)]
	public class Response
	{
		[XmlArray("Balances", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
		[XmlArrayItem("Balance", IsNullable = false)]
		public Balance[] Balances { get; set; }
	}
}
