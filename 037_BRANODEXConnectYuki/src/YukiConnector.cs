/*
 * Connector that supports only getSaldiBalans; every other interface member throws
 * NotSupportedException. getSaldiBalans checks that the settings exist and asks the user for a
 * date range. It then fetches the account balances as of the chosen end date, along with the RGS
 * mappings, through a client made by the factory. The accounts with a nonzero amount are gathered
 * into a TrialBalance, which is written as UTF-8 XML to the context's output path.
 */
using System;
using System.IO;
using System.Linq;
using System.Windows;
using System.Xml.Serialization;
using BRANODEX.Connect.Yuki.Services;
using BRANODEX.Configuration;

namespace BRANODEX.Connect.Yuki
{
	internal class YukiConnector : IPMConnector
	{
		public YukiConnector(IConnectorContext context, ISettingAccessor settingAccessor,
			IClientFactory clientFactory)
		{
			Context = context ?? throw new ArgumentNullException(nameof(context));
			SettingAccessor = settingAccessor ?? throw new ArgumentNullException(nameof(settingAccessor));
			ClientFactory = clientFactory ?? throw new ArgumentNullException(nameof(clientFactory));
		}

		private IConnectorContext Context
		{
			get;
		}

		private ISettingAccessor SettingAccessor
		{
			get;
		}

		private IClientFactory ClientFactory
		{
			get;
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

		public string getSaldiBalans(int boekjaar, int periode)
		{
			// Both settings must be present, or NotConfiguredException is thrown before any window
			// is shown.
			if (!SettingAccessor.Has("AccessKey") || !SettingAccessor.Has("AdministrationId"))
			{
				throw new NotConfiguredException();
			}

			var model = new SelectDateRangeWindowModel(boekjaar, periode, Context.NumberOfPeriods);
			var view = new SelectDateRangeWindow(model, Application.Current.MainWindow);

			// A canceled dialog and a confirmed one with no end date both end in
			// OperationCanceledException.
			if (!view.ShowDialog().GetValueOrDefault() || !model.EndDate.HasValue)
			{
				throw new OperationCanceledException();
			}

			// Only the end date is used; the balances are fetched as of that single date.
			var transactionDate = model.EndDate.Value;
			var trialBalance = GetTrialBalance(transactionDate);

			if (trialBalance.LedgerAccountBalances.Count == 0)
			{
				// When no account has a nonzero amount, a message is returned and no file is
				// written; a null return means the file was written.
				return "De connector heeft voor deze periode geen resultaten ontvangen.";
			}

			SerializeToFile(trialBalance, Context.OutputFilePath);
			return null;
		}

		private TrialBalance GetTrialBalance(DateTime transactionDate)
		{
			var accessKey = SettingAccessor.ValueOf<string>("AccessKey", null);
			var administrationId = SettingAccessor.ValueOf<string>("AdministrationId", null);
			var client = ClientFactory.CreateClient(accessKey);
			var trialBalance = new TrialBalance();
			var glAccountBalance = client.GetAccountBalance(administrationId, transactionDate);
			// ToArray fetches the mappings once, and that array is then searched once for each
			// account.
			var rgsMappings = client.GetRgsMappings(administrationId).ToArray();

			// Accounts whose Amount is zero are skipped, whatever their Debit and Credit.
			foreach (var account in glAccountBalance.GLAccounts.Where(account => account.Amount != decimal.Zero))
			{
				var accountBalance = new LedgerAccountBalance
				{
					Code = account.Code,
					RgsCode = rgsMappings.FirstOrDefault(mapping => mapping.Code == account.Code)?.RgsCode,
					Description = account.Description,
					Debit = account.Debit,
					Credit = account.Credit,
					Balance = account.Amount
				};

				trialBalance.LedgerAccountBalances.Add(accountBalance);
			}

			return trialBalance;
		}

		private static void SerializeToFile<T>(T value, string path)
		{
			var serializer = new XmlSerializer(typeof(T));

			// FileMode.Create overwrites any existing file at the path.
			using (var stream = new FileStream(path, FileMode.Create, FileAccess.Write))
			{
				// Encoding.UTF8 writes a byte-order mark at the start of the file.
				using (var writer = new StreamWriter(stream, System.Text.Encoding.UTF8))
				{
					serializer.Serialize(writer, value);
				}
			}
		}
	}
}
