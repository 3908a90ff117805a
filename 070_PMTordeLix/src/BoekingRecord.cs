using System.Collections.Specialized;
using System.ComponentModel;

namespace PM_TordeLix
{
	/// <summary>
	/// One line of a journal entry in the Boekingen window: an account with amount and remark.
	/// </summary>
	public class BoekingRecord : INotifyPropertyChanged
	{
		private AccountRecord rekeningRecord;
		private double bedrag;
		private string opmerking;

		public event PropertyChangedEventHandler PropertyChanged;

		public AccountRecord RekeningRecord
		{
			get { return rekeningRecord; }
			set
			{
				rekeningRecord = value;
				Rekening = value?.Rekening;
				OnPropertyChanged("RekeningRecord");
			}
		}
		public string Rekening { get; set; }
		public double Bedrag
		{
			get { return bedrag; }
			set { bedrag = value; OnPropertyChanged("Bedrag"); }
		}
		public string Opmerking
		{
			get { return opmerking; }
			set { opmerking = value; OnPropertyChanged("Opmerking"); }
		}
		public int Priority { get; set; }
		public int RelatieID { get; set; }

		/// <summary>Subscribes the given handler to PropertyChanged.</summary>
		public PropertyChangedEventHandler PropertyChangedEvent
		{
			set { PropertyChanged += value; }
		}
		public NotifyCollectionChangedEventHandler CollectionChangedEvent { get; set; }

		protected virtual void OnPropertyChanged(string propertyName)
		{
			PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(propertyName));
		}
	}

	/// <summary>An entry already stored for the period: its code, sequence number and kind.</summary>
	public class BestaandeBoekingRecord
	{
		public string Code { get; set; }
		public int ID { get; set; }
		public Boekingen.BoekingsFilter Recat { get; set; }
		public override string ToString() { return Code; }
	}

	/// <summary>A journal template (or a rubriek template for leadsheets).</summary>
	public class SjabloonRecord
	{
		public string Naam { get; set; }
		public bool Algemeen { get; set; }
		public override string ToString() { return Naam; }
	}

	public class LeadsheetRecord
	{
		public string Code { get; set; }
		public string Naam { get; set; }
		public override string ToString() { return Naam; }
	}

	/// <summary>A ledger account of the client with its bridge sub-code.</summary>
	public class AccountRecord
	{
		public string Rekening { get; set; }
		public string Omschrijving { get; set; }
		public string SubCode { get; set; }
		public string SubCodeOmschrijving { get; set; }
		/// <summary>PLB of the sub-code: P (profit and loss) or B (balance).</summary>
		public string VenW { get; set; }
		public string RgsCode { get; set; }
	}
}
