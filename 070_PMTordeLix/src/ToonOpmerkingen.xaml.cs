/*
 * Collects the remarks from a DataTable into a list that a window displays, and closes the window
 * when its OK command runs.
 */
namespace PM_TordeLix
{
	#region Using Directives

	using System.ComponentModel;
	using System.Windows;
	using System.Data;
	using System.Collections.Generic;

	using BRANODEX;

	#endregion

	/// <summary>
	/// Interaction logic for ToonOpmerkingen.xaml
	/// </summary>
	public partial class ToonOpmerkingen : Window, INotifyPropertyChanged
	{	
		#region Fields

		private List<Opmerking> opmerkingen = null;

		#endregion

		#region Constructors

		public ToonOpmerkingen(DataTable DT)
		{
			InitializeComponent();

			foreach (DataRow r in DT.Rows)
			{
				// Only rows whose priority is present and exactly 0 are kept; the unboxing cast
				// below requires an int value in that column.
				if (r["priority"] == System.DBNull.Value)
					continue;

				if ((int)r["priority"] != 0)
					continue;

				if (r["JournalCode"] == System.DBNull.Value || r["Remark"] == System.DBNull.Value)
					continue;

				// The list is created on the first qualifying row, so Opmerkingen remains null,
				// not empty, when no row passes the checks.
				if (opmerkingen == null)
					opmerkingen = new List<Opmerking>();

				var A = new Opmerking();
				A.RekeningNummer = r["JournalCode"].ToString();
				A.Remark = r["Remark"].ToString();

				opmerkingen.Add(A);
			}

			// Raised after the list is filled, because filling the field directly does not go
			// through the property setter.
			RaisePropertyChanged("Opmerkingen");

			OkCommand = new RelayCommand(param => this.Ok());
		}

		#endregion

		#region Private Methods

		private void Ok()
		{
			this.Close();
		}

		#endregion

		#region INotifyPropertyChanged

		public event PropertyChangedEventHandler PropertyChanged;

		protected void RaisePropertyChanged(string propertyName)
		{
            PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(propertyName));
        }

		#endregion

		#region Public Properties

		public RelayCommand OkCommand { get; set; }

		public List<Opmerking> Opmerkingen
		{
			get
			{
				return opmerkingen;
			}
			set
			{
				opmerkingen = value;
				RaisePropertyChanged("Opmerkingen");
			}
		}

		#endregion
	}
}
