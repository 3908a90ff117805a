/*
 * Manages invoice e-mail templates and which templates each entity uses, on top of the base window
 * view model's DbContext, save and reload helpers. LoadData fills two observable collections from
 * the DbContext, sorted by Naam, and the collection-changed handlers hook every added item's
 * PropertyChanged so that selection and default-template changes are tracked. Commands open edit
 * or select dialogs through WindowService and, when a dialog is confirmed, either reload the lists
 * or write the chosen template onto the selected entities and save. Setting a template as default
 * clears the flag on the others, so at most one template is the default.
 */
using System;
using System.Collections.Specialized;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Linq;
using System.Windows.Input;
using System.IO;
using BRANODEX;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.MVVM;

namespace PM_Facturatie.ViewModels
{
	public class EmailsjablonenViewModel : WindowViewModel
	{
		private FactuurEmailsjabloon _activeEmailsjabloon;
		public ObservableCollection<FactuurEmailsjabloon> Emailsjablonen { get; } = new ObservableCollection<FactuurEmailsjabloon>();
		public ObservableCollection<Entiteit> Entiteiten { get; } = new ObservableCollection<Entiteit>();

		public EmailsjablonenViewModel()
		{
			// The handlers are attached before any data is loaded, so every item later added
			// through LoadData gets its PropertyChanged hooked.
			Emailsjablonen.CollectionChanged += Emailsjablonen_CollectionChanged;
			Entiteiten.CollectionChanged += Entiteiten_CollectionChanged;
			WindowTitle = "E-mailsjablonen";
			IsReadOnly = true;
		}

		public FactuurEmailsjabloon ActiveEmailsjabloon
		{
			get { return _activeEmailsjabloon; }
			set { SetProperty(ref _activeEmailsjabloon, value); }
		}

		/// <summary>
		/// Picks the first template flagged IsDefault, or null when none is.
		/// EmailSjabloon_PropertyChanged raises the change notification for it.
		/// </summary>
		public FactuurEmailsjabloon DefaultEmailsjabloon => Emailsjablonen.FirstOrDefault(emailsjabloon => emailsjabloon.IsDefault);

		public bool IsAlleEntiteitenSelected
		{
			get
			{
				return Entiteiten.AreAllSelected();
			}
			// Only entities whose flag differs are touched. Each change can come back through
			// Entiteit_PropertyChanged as another IsAlleEntiteitenSelected notification.
			set
			{
				foreach (var entiteit in Entiteiten)
				{
					if (entiteit.IsSelected != value)
					{
						entiteit.IsSelected = value;
					}
				}

				OnPropertyChanged("IsAlleEntiteitenSelected");
			}
		}

		protected override void CreateCommands()
		{
			CreateEmailsjabloonCommand = new RelayCommand(execute => CreateEmailsjabloon());
			// The command parameter is cast with as, so a parameter that is not a template becomes
			// null and the CanExecute check returns false.
			SelectEmailsjabloonCommand = new RelayCommand(emailsjabloon => SelectEmailsjabloon(emailsjabloon as FactuurEmailsjabloon), emailsjabloon => CanSelectEmailsjabloon(emailsjabloon as FactuurEmailsjabloon));
			ExportEmailsjabloonCommand = new RelayCommand(emailsjabloon => ExportEmailsjabloon(emailsjabloon as FactuurEmailsjabloon), emailsjabloon => CanExportEmailsjabloon(emailsjabloon as FactuurEmailsjabloon));
			DeleteEmailsjabloonCommand = new RelayCommand(emailsjabloon => DeleteEmailsjabloon(emailsjabloon as FactuurEmailsjabloon), emailsjabloon => CanDeleteEmailSjabloon(emailsjabloon as FactuurEmailsjabloon));
			AddEntiteitEmailSjabloonCommand = new RelayCommand(execute => AddEntiteitEmailsjabloon(), canExecute => CanAddEntiteitEmailsjabloon());
			RemoveEntiteitEmailSjabloonCommand = new RelayCommand(execute => RemoveEntiteitEmailsjabloon(), canExecute => CanRemoveEntiteitEmailsjabloon());
			AddEntiteitPaymentLinkEmailsjabloonCommand = new RelayCommand(execute => AddEntiteitPaymentLinkEmailsjabloon(), canExecute => CanAddEntiteitPaymentLinkEmailsjabloon());
			RemoveEntiteitPaymentLinkEmailsjabloonCommand = new RelayCommand(execute => RemoveEntiteitPaymentLinkEmailsjabloon(), canExecute => CanRemoveEntiteitPaymentLinkEmailsjabloon());
		}

		protected override void LoadData()
		{
			// Templates are loaded before entities. The base LoadData runs last, after both
			// collections are filled.
			LoadEmailsjablonen();
			LoadEntiteiten();
			
			base.LoadData();
		}

		private void LoadEmailsjablonen()
		{
			// The selection is cleared before the list is refilled, so it cannot point at a
			// template from the previous load.
			ActiveEmailsjabloon = null;
			Emailsjablonen.RemoveAll();

			var emailsjablonen = DbContext.FactuurEmailsjablonen.OrderBy(emailSjabloon => emailSjabloon.Naam).ToArray();
			
			Emailsjablonen.AddRange(emailsjablonen);
		}

		private void LoadEntiteiten()
		{
			Entiteiten.RemoveAll();

			var entiteiten = DbContext.Entiteiten.OrderBy(entiteit => entiteit.Naam).ToArray();
			
			foreach (var entiteit in entiteiten)
			{
				// Validation is switched off on every entity before it is added to the bound
				// collection.
				entiteit.ShouldValidateEntity = false;
			}

			Entiteiten.AddRange(entiteiten);
		}

		public override void Cleanup()
		{
			Entiteiten.RemoveAll();
			Emailsjablonen.RemoveAll();
		}

		public ICommand CreateEmailsjabloonCommand { get; private set; }

		private void CreateEmailsjabloon()
		{
			var dialogViewModel = new EmailsjabloonEditViewModel();
			dialogViewModel.DialogConfirmed += delegate
			{
				LoadData();
				// The new template is found again by ID rather than by reference, because LoadData
				// has just refilled the list from the DbContext. If no ID matches, the selection
				// stays null.
				ActiveEmailsjabloon = Emailsjablonen.FirstOrDefault(emailsjabloon => emailsjabloon.ID == dialogViewModel.Emailsjabloon.ID);
			};
			WindowService.Current.ShowDialog(dialogViewModel);
		}

		public ICommand SelectEmailsjabloonCommand { get; private set; }

		private void SelectEmailsjabloon(FactuurEmailsjabloon emailsjabloon)
		{
			if (emailsjabloon == null)
			{
				throw new ArgumentNullException(nameof(emailsjabloon));
			}

			var dialogViewModel = new EmailsjabloonEditViewModel(emailsjabloon.ID);
			dialogViewModel.DialogConfirmed += delegate
			{
				// After an edit, this path uses ReloadModel instead of the full LoadData that
				// creation uses, then reselects the edited template by ID.
				ReloadModel();
				ActiveEmailsjabloon = Emailsjablonen.FirstOrDefault(e => e.ID == dialogViewModel.Emailsjabloon.ID);
			};
			WindowService.Current.ShowDialog(dialogViewModel);
		}

		private bool CanSelectEmailsjabloon(FactuurEmailsjabloon emailsjabloon) => emailsjabloon != null;

		public ICommand ExportEmailsjabloonCommand { get; private set; }

		private void ExportEmailsjabloon(FactuurEmailsjabloon emailsjabloon)
		{
			if (emailsjabloon == null)
			{
				throw new ArgumentNullException(nameof(emailsjabloon));
			}

			const string title = "E-mailsjabloon opslaan";
			const string filter = "OFT ( *.oft )|*.oft";
			var filePath = WindowService.Current.ShowSaveFileDialog(title, filter);
			// A null or empty path means the save dialog was cancelled, so nothing is written.
			if (string.IsNullOrEmpty(filePath))
			{
				return;
			}

			// Writes the template's stored bytes to the chosen .oft path as they are.
			File.WriteAllBytes(filePath, emailsjabloon.Data);
		}

		private bool CanExportEmailsjabloon(FactuurEmailsjabloon emailsjabloon) => emailsjabloon != null;

		public ICommand DeleteEmailsjabloonCommand { get; private set; }

		private void DeleteEmailsjabloon(FactuurEmailsjabloon emailsjabloon)
		{
			if (emailsjabloon == null)
			{
				throw new ArgumentNullException(nameof(emailsjabloon));
			}

			var confirmation = WindowService.Current.ShowConfirmationDialog(string.Format(Resources.Teksten.DeleteConfirmation, emailsjabloon));
			// Comparing with true treats both false and null (a dialog closed without an answer)
			// as no.
			if (confirmation != true)
			{
				return;
			}

			// A template that any entity references, either as its normal template or as its
			// payment-link template, is refused with a message and is not removed.
			if (IsEmailsjabloonInUse(emailsjabloon))
			{
				var message = string.Format(Resources.Teksten.DeleteDeniedMessage, emailsjabloon);
				WindowService.Current.ShowMessageDialog(message);
				return;
			}

			// The default flag is read before removal, so a replacement default can still be
			// chosen afterwards.
			bool hadDefault = emailsjabloon.IsDefault;

			DbContext.FactuurEmailsjablonen.Remove(emailsjabloon);

			if (hadDefault)
			{
				// The in-memory list is still ordered by Naam and still holds the deleted
				// template, so the ID filter skips it. For example, deleting default A from A, B,
				// C makes B the default; deleting the only template leaves no default.
				var newDefault = Emailsjablonen.FirstOrDefault(e => e.ID != emailsjabloon.ID);
				if (newDefault != null)
				{
					newDefault.IsDefault = true;
				}				
			}

			// The removal and any new default are saved together, and then both lists are
			// reloaded.
			DbContext.Save();
			LoadData();
		}

		private bool IsEmailsjabloonInUse(FactuurEmailsjabloon emailsjabloon)
		{
			if (emailsjabloon == null)
			{
				throw new ArgumentNullException(nameof(emailsjabloon));
			}

			// The check runs against the DbContext entities and checks both foreign keys, so
			// either kind of link blocks deletion.
			var isInUse = DbContext.Entiteiten.Any(entiteit => entiteit.EmailsjabloonID == emailsjabloon.ID ||
			                                                   entiteit.PaymentLinkFactuurEmailsjabloonId == emailsjabloon.ID);

			return isInUse;
		}

		private bool CanDeleteEmailSjabloon(FactuurEmailsjabloon emailsjabloon) => emailsjabloon != null;

		public ICommand AddEntiteitEmailSjabloonCommand { get; private set; }

		private void AddEntiteitEmailsjabloon()
		{
			var dialogViewModel = new EmailsjabloonSelectViewModel(DbContext);
			dialogViewModel.DialogConfirmed += (sender, eventArgs) =>
			{
				// Where is lazy and is evaluated by the foreach below. Entities that already
				// reference the chosen template are compared by reference and skipped. SaveModel
				// still runs when nothing changed.
				var selectedEntiteiten = Entiteiten.Where(entiteit => entiteit.IsSelected && entiteit.Emailsjabloon != dialogViewModel.SelectedEmailsjabloon);
				foreach (var entiteit in selectedEntiteiten)
				{
					entiteit.Emailsjabloon = dialogViewModel.SelectedEmailsjabloon;
				}
				SaveModel();
			};
			WindowService.Current.ShowDialog(dialogViewModel);
		}

		private bool CanAddEntiteitEmailsjabloon()
		{
			return this.Entiteiten.HasAnySelected();
		}

		public ICommand RemoveEntiteitEmailSjabloonCommand { get; private set; }

		private void RemoveEntiteitEmailsjabloon()
		{
			// Unlike adding, clearing asks for confirmation first, and then sets the template to
			// null on every selected entity.
			var confimration = WindowService.Current.ShowConfirmationDialog("Weet u zeker dat u voor de geselecteerde entiteiten het e-mailsjabloon leeg wilt maken?");
			if (confimration != true)
			{
				return;
			}

			var selectedEntiteiten = Entiteiten.Where(entiteit => entiteit.IsSelected);
			foreach (var entiteit in selectedEntiteiten)
			{
				entiteit.Emailsjabloon = null;
			}
			SaveModel();
		}

		private bool CanRemoveEntiteitEmailsjabloon()
		{
			return this.Entiteiten.HasAnySelected();
		}

		public ICommand AddEntiteitPaymentLinkEmailsjabloonCommand { get; private set; }

		private void AddEntiteitPaymentLinkEmailsjabloon()
		{
			// Works like AddEntiteitEmailsjabloon, but uses the payment-link dialog and writes to
			// PaymentLinkFactuurEmailsjabloon instead of Emailsjabloon.
			var dialogViewModel = new SelectPaymentLinkEmailsjabloonViewModel(DbContext);
			dialogViewModel.DialogConfirmed += (sender, eventArgs) =>
			{
				var selectedEntiteiten = Entiteiten.Where(entiteit => entiteit.IsSelected && entiteit.PaymentLinkFactuurEmailsjabloon != dialogViewModel.SelectedEmailsjabloon);
				foreach (var entiteit in selectedEntiteiten)
				{
					entiteit.PaymentLinkFactuurEmailsjabloon = dialogViewModel.SelectedEmailsjabloon;
				}
				SaveModel();
			};
			WindowService.Current.ShowDialog(dialogViewModel);
		}

		private bool CanAddEntiteitPaymentLinkEmailsjabloon()
		{
			return this.Entiteiten.HasAnySelected();
		}

		public ICommand RemoveEntiteitPaymentLinkEmailsjabloonCommand { get; private set; }

		private void RemoveEntiteitPaymentLinkEmailsjabloon()
		{
			// Only the payment-link template is cleared; the normal e-mail template of each entity
			// is left as it is.
			var confimration = WindowService.Current.ShowConfirmationDialog("Weet u zeker dat u voor de geselecteerde entiteiten het e-mailsjabloon met betaallink leeg wilt maken?");
			if (confimration != true)
			{
				return;
			}

			var selectedEntiteiten = Entiteiten.Where(entiteit => entiteit.IsSelected);
			foreach (var entiteit in selectedEntiteiten)
			{
				entiteit.PaymentLinkFactuurEmailsjabloon = null;
			}
			SaveModel();
		}

		private bool CanRemoveEntiteitPaymentLinkEmailsjabloon()
		{
			return this.Entiteiten.HasAnySelected();
		}

		private void Entiteit_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
		{
			// Any IsSelected change on an entity re-notifies the all-selected property, so a bound
			// select-all checkbox follows individual ticks.
			if ((sender is Entiteit) && eventArgs.PropertyName == "IsSelected")
			{
				OnPropertyChanged("IsAlleEntiteitenSelected");
			}
		}

		/// <summary>
		/// Handlers are attached for added entities and detached for removed ones, so entities
		/// removed by LoadEntiteiten or Cleanup no longer notify this view model.
		/// </summary>
		private void Entiteiten_CollectionChanged(object sender, NotifyCollectionChangedEventArgs eventArgs)
		{
			if (eventArgs.NewItems != null)
			{
				foreach (Entiteit entiteit in eventArgs.NewItems)
				{
					entiteit.PropertyChanged += Entiteit_PropertyChanged;
				}
			}

			if (eventArgs.OldItems != null)
			{
				foreach (Entiteit entiteit in eventArgs.OldItems)
				{
					entiteit.PropertyChanged -= Entiteit_PropertyChanged;
				}
			}
		}

		private void EmailSjabloon_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
		{
			// Only a change to true is handled. Clearing the other templates below re-enters this
			// handler with IsDefault false, so that re-entry does nothing.
			if (sender is FactuurEmailsjabloon emailsjabloon && eventArgs.PropertyName == "IsDefault" && emailsjabloon.IsDefault)
			{
				foreach (var emailsjablon in Emailsjablonen)
				{
					// For example, if A is default and B is then set as default, A is reset to
					// false, which leaves B as the only default.
					if (emailsjablon.ID != emailsjabloon.ID && emailsjablon.IsDefault)
                    {
						emailsjablon.IsDefault = false;
					}
				}

				// The cleared flags and the new default are saved immediately, and
				// DefaultEmailsjabloon is refreshed for bindings.
				this.SaveModel();
				OnPropertyChanged(nameof(DefaultEmailsjabloon));
			}
		}

		/// <summary>
		/// Mirrors Entiteiten_CollectionChanged for templates, so that only templates currently in
		/// the list take part in default-flag handling.
		/// </summary>
		private void Emailsjablonen_CollectionChanged(object sender, NotifyCollectionChangedEventArgs eventArgs)
		{
			if (eventArgs.NewItems != null)
			{
				foreach (FactuurEmailsjabloon emailsjabloon in eventArgs.NewItems)
				{
					emailsjabloon.PropertyChanged += EmailSjabloon_PropertyChanged;
				}
			}

			if (eventArgs.OldItems != null)
			{
				foreach (FactuurEmailsjabloon emailsjabloon in eventArgs.OldItems)
				{
					emailsjabloon.PropertyChanged -= EmailSjabloon_PropertyChanged;
				}
			}
		}
	}
}
