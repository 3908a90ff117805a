using System;

namespace PM_TordeLix
{
	/// <summary>
	/// One account line of the real balance: the budget line's fields plus the corrections
	/// (journal, reclassification, fiscal) that are folded into its Saldo.
	/// </summary>
	public class TordeLixData : BudgetData
	{
		private string rBE;
		private string leadsheetCode;
		private double? amountVal;
		private string recat;
		private double? journaal;
		private double? herrub;
		private double? fiscaal;
		private string code;
		private int? priority;
		private DateTime? timeStamp;

		public string RBE
		{
			get { return rBE; }
			set { rBE = value; OnPropertyChanged("RBE"); }
		}
		public string LeadsheetCode
		{
			get { return leadsheetCode; }
			set { leadsheetCode = value; OnPropertyChanged("LeadsheetCode"); }
		}
		public double? AmountVal
		{
			get { return amountVal; }
			set { amountVal = value; OnPropertyChanged("AmountVal"); }
		}
		public string Recat
		{
			get { return recat; }
			set { recat = value; OnPropertyChanged("Recat"); }
		}
		public double? Journaal
		{
			get { return journaal; }
			set { journaal = value; OnPropertyChanged("Journaal"); }
		}
		public double? Herrub
		{
			get { return herrub; }
			set { herrub = value; OnPropertyChanged("Herrub"); }
		}
		public double? Fiscaal
		{
			get { return fiscaal; }
			set { fiscaal = value; OnPropertyChanged("Fiscaal"); }
		}
		public string Code
		{
			get { return code; }
			set { code = value; OnPropertyChanged("Code"); }
		}
		public int? Priority
		{
			get { return priority; }
			set { priority = value; OnPropertyChanged("Priority"); }
		}
		public DateTime? TimeStamp
		{
			get { return timeStamp; }
			set { timeStamp = value; OnPropertyChanged("TimeStamp"); }
		}
	}
}
