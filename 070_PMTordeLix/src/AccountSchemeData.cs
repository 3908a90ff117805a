using System.ComponentModel;

namespace PM_TordeLix
{
	/// <summary>
	/// One account of the client's account scheme with its link to a bridge sub-code, as edited in
	/// the Brugstaat window. The Original values are the ones read from the database; a row counts
	/// as modified when one of them differs, or when it was added or deleted.
	/// </summary>
	public class AccountSchemeData : INotifyPropertyChanged, IDataErrorInfo
	{
		/// <summary>True when another row already uses the account number of this one.</summary>
		public delegate bool CheckDoubles(AccountSchemeData account);
		/// <summary>Description of a sub-code, or null when the sub-code does not exist.</summary>
		public delegate string CheckBridge(string bridgeCode);
		/// <summary>Sub-code already linked to an account number, or null.</summary>
		public delegate string GetBridge(string journalCode);

		public CheckDoubles CheckMethod;
		public CheckBridge CheckSubCode;
		public GetBridge GetSubCode;

		private string journalCode;
		private string description;
		private string rgsCode;
		private string bridgeCode;
		private string bridgeDescription;
		private bool showLastImported;

		public event PropertyChangedEventHandler PropertyChanged;

		public string JournalCode
		{
			get { return journalCode; }
			set
			{
				journalCode = value;
				// A new account that is already linked elsewhere in bb_bridge takes that link over.
				if (IsAdded && string.IsNullOrWhiteSpace(BridgeCode) && GetSubCode != null)
					BridgeCode = GetSubCode(value);
				OnPropertyChanged("JournalCode");
			}
		}
		public string OriginalJournalCode { get; set; }
		public string Description
		{
			get { return description; }
			set { description = value; OnPropertyChanged("Description"); }
		}
		public string OriginalDescription { get; set; }
		public string ReportingCode { get; set; }
		public string InsertLanguageID { get; set; }
		public string LastImportedDescription { get; set; }
		public string RgsCode
		{
			get { return rgsCode; }
			set { rgsCode = value; OnPropertyChanged("RgsCode"); }
		}
		public string OriginalRgsCode { get; set; }
		public string BridgeCode
		{
			get { return bridgeCode; }
			set
			{
				bridgeCode = value;
				if (CheckSubCode != null)
					BridgeDescription = string.IsNullOrWhiteSpace(value) ? null : CheckSubCode(value);
				OnPropertyChanged("BridgeCode");
			}
		}
		public string OriginalBridgeCode { get; set; }
		public string BridgeDescription
		{
			get { return bridgeDescription; }
			set { bridgeDescription = value; OnPropertyChanged("BridgeDescription"); }
		}
		/// <summary>Accounts with balances keep their account number.</summary>
		public bool IsReadOnly { get; set; }
		/// <summary>Row background (a Brush): grey for the read-only accounts.</summary>
		public object IsReadOnlyBackColor { get; set; }
		/// <summary>Shows the description of the last import where it differs from the own one.</summary>
		public bool ShowLastImported
		{
			get { return showLastImported; }
			set { showLastImported = value; OnPropertyChanged("ShowLastImported"); }
		}

		public bool IsAdded { get; set; }
		public bool IsDeleted { get; set; }
		public bool IsModified
		{
			get
			{
				return IsAdded || IsDeleted || JournalCode != OriginalJournalCode || Description != OriginalDescription ||
				       RgsCode != OriginalRgsCode || BridgeCode != OriginalBridgeCode;
			}
		}

		public string Error
		{
			get { return this["JournalCode"] ?? this["BridgeCode"]; }
		}

		public string this[string columnName]
		{
			get
			{
				if (IsDeleted)
					return null;
				if (columnName == "JournalCode")
				{
					if (string.IsNullOrWhiteSpace(JournalCode))
						return "Het rekeningnummer is leeg.";
					if ((IsAdded || JournalCode != OriginalJournalCode) && CheckMethod != null && CheckMethod(this))
						return "Dit rekeningnummer bestaat al.";
				}
				if (columnName == "BridgeCode" && !string.IsNullOrWhiteSpace(BridgeCode) && CheckSubCode != null && CheckSubCode(BridgeCode) == null)
					return "Deze subcode bestaat niet.";
				return null;
			}
		}

		protected virtual void OnPropertyChanged(string propertyName)
		{
			PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(propertyName));
		}
	}
}
