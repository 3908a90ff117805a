/*
 * Builds XML download URIs relative to a base address given at construction; a null or empty base
 * throws.
 */
using System;


namespace BRANODEX.Connect.ExactOnline.Xml
{
	internal class XmlUriProvider
	{
		public XmlUriProvider(string baseUri)
		{
			if (string.IsNullOrEmpty(baseUri))
			{
				throw new ArgumentNullException(nameof(baseUri));
			}

			BaseUri = new Uri(baseUri);
		}

		private Uri BaseUri { get; }

		public Uri GetBalancesUri(int division, int year, int period, bool afterEntry = true)
		{
			// Periods always run from 1 to period with no prior years, and afterEntry becomes 1 or
			// 0.
			return new Uri(BaseUri, $"XMLDownload.aspx?Topic=Balances&_Division_={division}&Params_Year={year}&Params_PrevYears=0&Params_Period_From=1&Params_Period_To={period}&Params_AfterEntry={(afterEntry ? 1 : 0)}");
		}
	}
}
