/*
 * Holds one ledger account's code, RgsCode, description, debit, credit and balance as XML
 * elements, and formats them as a single line of text.
 */
using System.Xml.Serialization;

namespace BRANODEX.Connect.Yuki
{
	public class LedgerAccountBalance
	{
		[XmlElement]
		public string Code
		{
			get;
			set;
		}

		[XmlElement]
		public string RgsCode
		{
			get;
			set;
		}

		[XmlElement]
		public string Description
		{
			get;
			set;
		}

		[XmlElement]
		public decimal Debit
		{
			get;
			set;
		}

		[XmlElement]
		public decimal Credit
		{
			get;
			set;
		}

		[XmlElement]
		public decimal Balance
		{
			get;
			set;
		}

		public override string ToString()
		{
			// "#0.00" always gives two decimals and at least one integer digit, so 0.5 prints as
			// 0.50, using the current culture's decimal separator.
			return string.Format("{0} - {1}: {2:#0.00} (Debit: {3:#0.00}, Credit: {4:#0.00})", Code, Description, Balance, Debit, Credit);
		}
	}
}
