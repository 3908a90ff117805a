using System;
using System.Linq;

namespace BRANODEX.Connect.ExactOnline
{
	/// <summary>
	/// Signs in, downloads the balances of the configured division for the year up to the period, adds the
	/// RGS code of each account and writes them as an XML trial balance to the context's output file.
	/// </summary>
	internal class ExactOnlineConnector : IPMConnector
	{
		public ExactOnlineConnector(ExactOnlineConnectorFactory factory, IConnectorContext context)
		{
			Factory = factory ?? throw new ArgumentNullException(nameof(factory));
			Context = context ?? throw new ArgumentNullException(nameof(context));
		}

		private ExactOnlineConnectorFactory Factory { get; }
		private IConnectorContext Context { get; }

		/// <summary>
		/// Returns null with the file written, a message when there are no balances, or the message of any
		/// failure after the configuration check.
		/// </summary>
		public string getSaldiBalans(int boekjaar, int periode)
		{
			var settingAccessor = Factory.GetSettingAccessor();
			if (!settingAccessor.HasDivision())
			{
				throw new NotConfiguredException();
			}

			try
			{
				var accessToken = Factory.CreateAuthorizationClient().Login(null);
				var division = settingAccessor.GetDivision();
				var balances = Factory.CreateXmlClient(accessToken.Value).GetLedgerAccountBalances(division, boekjaar, periode, settingAccessor.GetAfterEntry()).ToList();
				if (balances.Count == 0)
				{
					return "De connector heeft voor deze periode geen resultaten ontvangen.";
				}

				// The mappings come ordered by account and, within an account, the highest RGS version first.
				var rgsCodes = Factory.CreateRestClient(accessToken.Value).GetLedgerAccountClassificationMappings(division)
					.GroupBy(m => m.LedgerAccountCode?.Trim())
					.ToDictionary(g => g.Key ?? string.Empty, g => g.First().ClassificationCode);
				foreach (var balance in balances)
				{
					balance.RgsCode = rgsCodes.TryGetValue(balance.Code?.Trim() ?? string.Empty, out var rgsCode) ? rgsCode : null;
				}

				new TrialBalance { LedgerAccountBalances = balances }.SerializeToXmlFile(Context.OutputFilePath);
				return null;
			}
			catch (Exception exception)
			{
				return exception.Message;
			}
		}

		public void CreateWebclient()
		{
			throw new NotSupportedException();
		}

		public string doTestConnector(int boekjaar, int periodeNummer = 0)
		{
			throw new NotSupportedException();
		}

		public PMConnectorProperties getConnectorProperties()
		{
			throw new NotSupportedException();
		}

		public CurrentFDF getFDFSettings()
		{
			throw new NotSupportedException();
		}
	}
}
