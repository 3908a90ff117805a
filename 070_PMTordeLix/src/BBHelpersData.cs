namespace PM_TordeLix
{
	/// <summary>An account with balances in bb_balance; such accounts are read-only in the Brugstaat.</summary>
	public class BalanceData
	{
		public string JournalCode { get; set; }
		public bool IsReadOnly { get; set; }
		public int Priority { get; set; }
	}

	/// <summary>The row of bb_settings.</summary>
	public class SettingsData
	{
		public string CurrencyID { get; set; }
		public string LanguageID { get; set; }
		public string LinkCharacter { get; set; }
		public string GlobalTag { get; set; }
		public string RowTag { get; set; }
		public string GroupTag { get; set; }
		public string CurrenyRef { get; set; }
		public string UsersSystem { get; set; }
		public string DecimalPoint { get; set; }
		public int? db_Version { get; set; }
		public string LeadsheetTemplate { get; set; }
	}

	/// <summary>A row of bb_languages.</summary>
	public class LanguageData
	{
		public string LanguageID { get; set; }
		public string Description { get; set; }
	}
}
