using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Data;
using System.Windows.Media;
using static BRANODEX.CompositeControls.Show;

namespace PM_TordeLix
{
	/// <summary>
	/// The client's account scheme with its links to the bridge sub-codes. A sub-code picked in the
	/// tree is linked to the selected account; Opslaan writes the changes through BBHelpers.
	/// </summary>
	public partial class Brugstaat : Window, INotifyPropertyChanged
	{
		private readonly int relatieId;
		private readonly List<AccountSchemeData> verwijderd = new List<AccountSchemeData>();
		private UnUsedSubCodesDialog ongebruikt;
		private bool kiestZelf;

		public event PropertyChangedEventHandler PropertyChanged;

		public ObservableCollection<AccountSchemeData> Accounts { get; private set; }
		public List<BridgeSchemeData> BridgeScheme { get; private set; }

		/// <param name="unUsedOnly">Shows only the sub-codes that no account of the client uses yet.</param>
		/// <param name="alleenOngekoppeld">Shows only the accounts without a sub-code, as after an import.</param>
		public Brugstaat(int relatieId, bool unUsedOnly, bool alleenOngekoppeld)
		{
			this.relatieId = relatieId;
			InitializeComponent();
			Laden();
			chkOngebruikt.IsChecked = unUsedOnly;
			chkOngekoppeld.IsChecked = alleenOngekoppeld;
			VulBrugstaat();
		}

		private void Laden()
		{
			verwijderd.Clear();
			Accounts = new ObservableCollection<AccountSchemeData>(BBHelpers.Current.GetAccountScheme(relatieId,
				new AccountSchemeData.CheckDoubles(IsDubbel), new AccountSchemeData.CheckBridge(BBHelpers.Current.GetSubCodeDescription),
				new AccountSchemeData.GetBridge(BBHelpers.Current.GetBridge)));
			foreach (AccountSchemeData account in Accounts)
				account.PropertyChanged += Account_PropertyChanged;
			OnPropertyChanged("Accounts");
			Filter();
		}

		private void VulBrugstaat()
		{
			BridgeScheme = BBHelpers.Current.ResetBridgeScheme(relatieId, chkOngebruikt.IsChecked == true, new BridgeSchemeData.SetSelected(SubCodeGekozen));
			OnPropertyChanged("BridgeScheme");
		}

		private bool IsDubbel(AccountSchemeData account)
		{
			return Accounts.Any(a => a != account && a.JournalCode == account.JournalCode);
		}

		private void Filter()
		{
			ICollectionView view = CollectionViewSource.GetDefaultView(Accounts);
			view.Filter = chkOngekoppeld.IsChecked == true ? (a => string.IsNullOrWhiteSpace(((AccountSchemeData)a).BridgeCode)) : (System.Predicate<object>)null;
		}

		/// <summary>A sub-code picked in the tree goes to the selected account; group codes are skipped.</summary>
		private void SubCodeGekozen(BridgeSchemeData subCode)
		{
			if (kiestZelf || !subCode.IsSelected || subCode.LastLevel != "Y")
				return;
			if (dgRekeningen.SelectedItem is AccountSchemeData account)
				account.BridgeCode = subCode.BridgeCode;
		}

		private void Account_PropertyChanged(object sender, PropertyChangedEventArgs e)
		{
			if (e.PropertyName == "BridgeCode")
				BijwerkenOngebruikt((AccountSchemeData)sender);
		}

		/// <summary>Replacing the account in the dialog's list makes it recount the unused sub-codes.</summary>
		private void BijwerkenOngebruikt(AccountSchemeData account)
		{
			if (ongebruikt == null)
				return;
			int index = ongebruikt.AccountScheme.IndexOf(account);
			if (index >= 0)
				ongebruikt.AccountScheme[index] = account;
			else if (!account.IsDeleted)
				ongebruikt.AccountScheme.Add(account);
		}

		private void dgRekeningen_SelectionChanged(object sender, SelectionChangedEventArgs e)
		{
			var account = dgRekeningen.SelectedItem as AccountSchemeData;
			if (account == null || string.IsNullOrWhiteSpace(account.BridgeCode) || BridgeScheme == null)
				return;
			kiestZelf = true;
			foreach (BridgeSchemeData item in BridgeScheme)
			{
				item.ExpandTree(account.BridgeCode);
				item.SelectItem(account.BridgeCode);
			}
			kiestZelf = false;
		}

		/// <summary>Accounts that have balances keep their account number.</summary>
		private void dgRekeningen_BeginningEdit(object sender, DataGridBeginningEditEventArgs e)
		{
			if (e.Column.SortMemberPath == "JournalCode" && ((AccountSchemeData)e.Row.Item).IsReadOnly)
				e.Cancel = true;
		}

		private void chkOngekoppeld_Changed(object sender, RoutedEventArgs e)
		{
			if (Accounts != null)
				Filter();
		}

		private void chkOngebruikt_Changed(object sender, RoutedEventArgs e)
		{
			if (Accounts != null)
				VulBrugstaat();
		}

		private void chkLaatstGeimporteerd_Changed(object sender, RoutedEventArgs e)
		{
			colLaatstGeimporteerd.Visibility = chkLaatstGeimporteerd.IsChecked == true ? Visibility.Visible : Visibility.Collapsed;
			foreach (AccountSchemeData account in Accounts)
				account.ShowLastImported = chkLaatstGeimporteerd.IsChecked == true;
		}

		private void btnToevoegen_Click(object sender, RoutedEventArgs e)
		{
			var account = new AccountSchemeData
			{
				IsAdded = true,
				IsReadOnlyBackColor = Brushes.White,
				CheckMethod = IsDubbel,
				CheckSubCode = BBHelpers.Current.GetSubCodeDescription,
				GetSubCode = BBHelpers.Current.GetBridge
			};
			account.PropertyChanged += Account_PropertyChanged;
			Accounts.Add(account);
			dgRekeningen.SelectedItem = account;
			dgRekeningen.ScrollIntoView(account);
		}

		private void btnVerwijderen_Click(object sender, RoutedEventArgs e)
		{
			var account = dgRekeningen.SelectedItem as AccountSchemeData;
			if (account == null)
				return;
			if (account.IsReadOnly && Dialog.Question("Op deze rekening staan saldi. Die worden met de rekening verwijderd. Doorgaan?", MessageBoxButton.YesNo, this) != MessageBoxResult.OK)
				return;
			Accounts.Remove(account);
			if (!account.IsAdded)
			{
				account.IsDeleted = true;
				verwijderd.Add(account);
			}
			if (ongebruikt != null)
				ongebruikt.AccountScheme.Remove(account);
		}

		private void btnOngebruikt_Click(object sender, RoutedEventArgs e)
		{
			if (ongebruikt != null)
			{
				ongebruikt.Activate();
				return;
			}
			ongebruikt = new UnUsedSubCodesDialog(Accounts.ToList()) { Owner = this };
			ongebruikt.DataContext = ongebruikt;
			ongebruikt.Closed += (s, args) => ongebruikt = null;
			ongebruikt.Show();
		}

		/// <summary>Writes the changes; returns false when a row still has an error.</summary>
		private bool Opslaan()
		{
			dgRekeningen.CommitEdit(DataGridEditingUnit.Row, true);
			AccountSchemeData fout = Accounts.FirstOrDefault(a => a.Error != null);
			if (fout != null)
			{
				Dialog.Information(fout.Error + " (" + fout.JournalCode + ")", this);
				return false;
			}
			string melding = BBHelpers.Current.SaveAccountRecords(relatieId, Accounts.Concat(verwijderd).ToList());
			if (melding != null)
			{
				Dialog.Error(melding, this);
				return false;
			}
			Laden();
			return true;
		}

		private void btnOpslaan_Click(object sender, RoutedEventArgs e)
		{
			Opslaan();
		}

		private void btnSluiten_Click(object sender, RoutedEventArgs e)
		{
			Close();
		}

		private void Brugstaat_Closing(object sender, CancelEventArgs e)
		{
			if (!Accounts.Concat(verwijderd).Any(a => a.IsModified))
				return;
			MessageBoxResult antwoord = Dialog.Question("De koppelingen zijn gewijzigd. Wilt u ze opslaan?", MessageBoxButton.YesNoCancel, this);
			if (antwoord == MessageBoxResult.Cancel || (antwoord == MessageBoxResult.OK && !Opslaan()))
				e.Cancel = true;
		}

		protected virtual void OnPropertyChanged(string propertyName)
		{
			PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(propertyName));
		}
	}
}
