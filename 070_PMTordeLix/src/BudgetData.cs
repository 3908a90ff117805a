/*
 * Holds one budget line as a set of bindable values, such as journal code, descriptions, amount,
 * saldo and bridge code. Every setter stores its value and then raises PropertyChanged with the
 * property's own name. The setters do not compare old and new values, so assigning the same value
 * still raises the event. Visited also calls the update callback before it notifies. Four wrapper
 * objects are built lazily around the code and description properties.
 */
using BRANODEX.Domain;
using System.ComponentModel;

namespace PM_TordeLix
{
	public class BudgetData : INotifyPropertyChanged
	{
		public delegate void UpdateVisited();

		/// <summary>
		/// Called on every assignment to Visited, even when the value does not change; if it is
		/// null, the call is skipped.
		/// </summary>
		public UpdateVisited update;
		private bool visited;
		private string journalCode;
		private string description;
		private string accDescription;
		private double? amount;
		private string remark;
		private double? saldo;
		private string bridgeCode;
		private string bCDescription;
		private string pLB;

		/// <summary>
		/// These stay null until their Sortable getter is first read, then are reused for the
		/// object's lifetime.
		/// </summary>
		private NaturalSortableObject sortableJournalCode;
		private NaturalSortableObject sortableDescription;
		private NaturalSortableObject sortableBridgeCode;
		private NaturalSortableObject sortableBridgeDescription;

		public event PropertyChangedEventHandler PropertyChanged;

		public bool Visited
		{
			get { return visited; }
			set
			{
				// The field is set before update runs, so the callback already sees the new
				// Visited value.
				visited = value;
				update?.Invoke();
				OnPropertyChanged("Visited");
			}
		}
		public string JournalCode
		{
			get { return journalCode; }
			set
			{
				journalCode = value;
				OnPropertyChanged("JournalCode");
			}
		}
		public string Description
		{
			get { return description; }
			set
			{
				description = value;
				OnPropertyChanged("Description");
			}
		}
		public string AccDescription
		{
			get { return accDescription; }
			set
			{
				accDescription = value;
				OnPropertyChanged("AccDescription");
			}
		}
		public double? Amount
		{
			get { return amount; }
			set
			{
				amount = value;
				OnPropertyChanged("Amount");
			}
		}
		public string Remark
		{
			get { return remark; }
			set
			{
				remark = value;
				OnPropertyChanged("Remark");
			}
		}
		public double? Saldo
		{
			get { return saldo; }
			set
			{
				saldo = value;
				OnPropertyChanged("Saldo");
			}
		}

		public string BridgeCode
		{
			get { return bridgeCode; }
			set
			{
				bridgeCode = value;
				OnPropertyChanged("BridgeCode");
			}
		}
		public string BCDescription
		{
			get { return bCDescription; }
			set
			{
				bCDescription = value;
				OnPropertyChanged("BCDescription");
			}
		}
		public string PLB
		{
			get { return pLB; }
			set
			{
				pLB = value;
				OnPropertyChanged("PLB");
			}
		}

		// Sortable properties
		public NaturalSortableObject SortableJournalCode
		{
			get
			{
				if (sortableJournalCode == null)
				{
					// The lambda captures this instance and reads JournalCode each time it is
					// invoked, so the cached wrapper follows later changes instead of holding a
					// snapshot.
					sortableJournalCode = new NaturalSortableObject(() => JournalCode);
				}
				return sortableJournalCode;
			}
		}

		// Sortable properties
		public NaturalSortableObject SortableDescription
		{
			get
			{
				if (sortableDescription == null)
				{
					sortableDescription = new NaturalSortableObject(() => Description);
				}
				return sortableDescription;
			}
		}

		// Sortable properties
		public NaturalSortableObject SortableBridgeCode
		{
			get
			{
				if (sortableBridgeCode == null)
				{
					sortableBridgeCode = new NaturalSortableObject(() => BridgeCode);
				}
				return sortableBridgeCode;
			}
		}

		// Sortable properties
		public NaturalSortableObject SortableBridgeDescription
		{
			get
			{
				if (sortableBridgeDescription == null)
				{
					sortableBridgeDescription = new NaturalSortableObject(() => BCDescription);
				}
				return sortableBridgeDescription;
			}
		}

		protected virtual void OnPropertyChanged(string propertyName)
		{
			// With no subscribers, PropertyChanged is null and the ?. operator turns this into a
			// no-op.
			PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(propertyName));
		}

	}
}
