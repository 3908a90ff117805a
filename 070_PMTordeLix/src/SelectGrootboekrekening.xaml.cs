/*
 * Shows a dialog for picking one account from a list, narrowed by a free-text filter that is
 * matched case-insensitively against the account number, sub code and description. Setting Filter
 * raises PropertyChanged, and the window handles its own event by announcing a new Accounts list
 * and selecting the first match. Arrow keys and Ctrl+Home/End in the filter box move the selection
 * through the current filtered list. Confirm closes with DialogResult true and keeps the
 * selection; Cancel closes with false and clears it.
 */
namespace PM_TordeLix
{
	#region Using Directives

	using System;
	using System.Collections.Generic;
	using System.Linq;
	using System.Runtime.CompilerServices;

	using System.ComponentModel;

	using System.Windows;
	using System.Windows.Input;

	using BRANODEX;

	#endregion

	public partial class SelectGrootboekrekening : Window, INotifyPropertyChanged
	{
		#region Constructors

		public SelectGrootboekrekening(List<AccountRecord> accounts)
		{
			if (accounts == null)
				throw new ArgumentNullException("accounts");

			_accounts = accounts;

			InitializeComponent();

			PropertyChanged += SelectGrootboekrekening_PropertyChanged;

			FilterTextBox.PreviewKeyDown += FilterTextBox_PreviewKeyDown;

			InitializeCommands();

			// Filter is still null here, so Accounts is the full list passed in and the first
			// entry is preselected.
			if (Accounts.Count > 0)
				SelectFirstAccount();
		}

		#endregion

		#region Private Methods

		private void InitializeCommands()
		{
			// Confirm stays disabled until an account with a non-blank Rekening is selected.
			ConfirmCommand = new BRANODEX.RelayCommand(p => this.Confirm(), p => this.CanConfirm());
			CancelCommand = new BRANODEX.RelayCommand(p => this.Cancel());
		}

		#endregion

		#region Filter Property

		private string _filter;

		public string Filter
		{
			get { return _filter; }
			set { SetPropertyIfChanged(ref this._filter, value); }
		}

		#endregion

		#region Accounts Property

		private readonly List<AccountRecord> _accounts;

		public List<AccountRecord> Accounts
		{
			// A blank or whitespace filter returns the stored list itself; otherwise each read
			// builds a new list, which holds the same record objects, so IndexOf on it still finds
			// the selected record.
			get { return string.IsNullOrWhiteSpace(Filter) ? _accounts : _accounts.Where(a => a.Rekening.Contains(Filter, StringComparison.InvariantCultureIgnoreCase) || a.SubCode.Contains(Filter, StringComparison.InvariantCultureIgnoreCase) || a.Omschrijving.Contains(Filter, StringComparison.InvariantCultureIgnoreCase)).ToList(); }
		}

		#endregion

		#region SelectedAccount Property

		private AccountRecord _selectedAccount;

		public AccountRecord SelectedAccount
		{
			get { return this._selectedAccount; }
			set { SetPropertyIfChanged(ref this._selectedAccount, value); }
		}

		#endregion

		#region Confirm Command

		public ICommand ConfirmCommand { get; private set; }

		private bool CanConfirm()
		{
			return SelectedAccount != null && !string.IsNullOrWhiteSpace(SelectedAccount.Rekening);
		}

		private void Confirm()
		{
			this.DialogResult = true;
			this.Close();
		}

		#endregion

		#region Cancel Command

		public ICommand CancelCommand { get; private set; }

		private void Cancel()
		{
			this.DialogResult = false;
			// Clearing the selection means a caller reading SelectedAccount after a cancel gets
			// null rather than the last highlighted row.
			this.SelectedAccount = null;
			this.Close();
		}

		#endregion

		#region Interface INotifyPropertyChanged

		protected virtual void SetPropertyIfChanged<T>(ref T property, T value, [CallerMemberName] string propertyName = "")
		{
			// Assigning an equal value raises no event, so a filter set to the same text does not
			// reset the selection.
			if (EqualityComparer<T>.Default.Equals(property, value)) return;

			property = value;
			OnPropertyChanged(propertyName);
		}

		/// <summary>
		///     Het event <c>PropertyChangedEvent</c>.
		/// </summary>
		public event PropertyChangedEventHandler PropertyChanged;

		/// <summary>
		///     De methode <c>OnPropertyChanged</c>.
		/// </summary>
		/// <param name="propertyName">De property <c>propertyName</c> en <c>Type string</c>.</param>
		protected virtual void OnPropertyChanged(string propertyName)
		{
			var handler = PropertyChanged;

			handler?.Invoke(this, new PropertyChangedEventArgs(propertyName));
		}

		#endregion

		#region Event handlers

		private void FilterTextBox_PreviewKeyDown(object sender, KeyEventArgs eventArgs)
		{
			// This guard keeps the index-based selectors below from reading Accounts[0] or
			// Accounts[-1] on an empty filtered list.
			if (Accounts.Count == 0)
				return;

			switch (eventArgs.Key)
			{
				case Key.Up:
					SelectPreviousAccount();
					break;
				case Key.Down:
					SelectNextAccount();
					break;
				// Home and End count only with Control alone; with Shift also held, Modifiers is
				// not equal to Control and nothing happens.
				case Key.Home when Keyboard.Modifiers == ModifierKeys.Control:
					SelectFirstAccount();
					break;
				case Key.End when Keyboard.Modifiers == ModifierKeys.Control:
					SelectLastAccount();
					break;
			}
		}

		private void SelectNextAccount()
		{
			// If the selection is null or filtered out, IndexOf gives -1, so with 3 matches -1 < 2
			// and Down selects Accounts[0].
			var idx = Accounts.IndexOf(SelectedAccount);

			if (idx < Accounts.Count - 1)
				SelectedAccount = Accounts[idx + 1];
		}

		private void SelectPreviousAccount()
		{
			var idx = Accounts.IndexOf(SelectedAccount);

			// With idx -1 (no selection in this list), Up does nothing.
			if (idx > 0)
				SelectedAccount = Accounts[idx - 1];
		}

		private void SelectFirstAccount()
		{
			if (Accounts.IndexOf(SelectedAccount) != 0)
				SelectedAccount = Accounts[0];
		}

		private void SelectLastAccount()
		{
			if (Accounts.IndexOf(SelectedAccount) != Accounts.Count - 1)
				SelectedAccount = Accounts[Accounts.Count - 1];
		}

		private void SelectGrootboekrekening_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
		{
			if (eventArgs.PropertyName != nameof(Filter))
				return;

			// Accounts is announced before the selection moves, so listeners re-read the new
			// filtered list first and then see its first entry selected.
			OnPropertyChanged(nameof(Accounts));

			if (Accounts.Count > 0)
				SelectFirstAccount();
		}

		#endregion
	}
}
