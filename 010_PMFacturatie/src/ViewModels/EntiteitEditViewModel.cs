/*
 * Edits one Entiteit in a dialog and lets the user step to the previous or next ID in the list
 * passed in, saving pending changes before each switch. LoadData fills the country list and
 * preloads all invoice and e-mail templates into the context's local cache, and the template
 * selection and the test e-mail check read from that cache later. Each picker command opens a
 * child dialog and writes to the entity only in that dialog's DialogConfirmed handler. Changes are
 * saved through SaveModel either when navigating or on Confirm, and Confirm goes on to
 * base.Confirm only after a successful save.
 */
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Windows;
using System.Windows.Input;
using BRANODEX;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.MVVM;
using WindowService = PM_Facturatie.MVVM.WindowService;

namespace PM_Facturatie.ViewModels
{
	public class EntiteitEditViewModel : DialogViewModel
	{
		public EntiteitEditViewModel(int entiteitId, List<int> entiteitIds)
		{
			this.EntiteitId = entiteitId;
			// The list is required because Vorige and Volgende index into it, so a null list is
			// rejected here rather than failing on the first step.
			this.EntiteitIds = entiteitIds ?? throw new ArgumentNullException("entiteitIds");
			this.InitialWidth = 1000.0;
			this.InitialHeight = 732.0;
		}
		protected int EntiteitId { get; set; }
		protected List<int> EntiteitIds { get; }

		protected override void CreateCommands()
		{
			// Vorige and Volgende are disabled at the ends of the list and while the current
			// entity is invalid, since switching first saves the pending edits.
			this.VorigeCommand = new RelayCommand(execute:delegate(object execute)
				{
					this.LoadVorige();
				}, canExecute:delegate(object canExecute)
				{
					return this.CanLoadVorige();
				});
			this.VolgendeCommand = new RelayCommand(execute:delegate(object execute)
				{
					this.LoadVolgende();
				}, canExecute:delegate(object canExecute)
				{
					return this.CanLoadVolgende();
				});
			// The command parameter becomes a Factuursjabloontype through ToString and a
			// case-insensitive Enum.Parse, so a binding can pass "factuur" or the enum value
			// itself; an unknown name makes Enum.Parse throw.
			this.SelectFactuursjabloonCommand = new RelayCommand(execute:delegate(object factuursjabloontype)
				{
					this.SelectFactuursjabloon((Factuursjabloontype) Enum.Parse(typeof(Factuursjabloontype), factuursjabloontype.ToString(), ignoreCase:true));
				}, canExecute:delegate(object factuursjabloontype)
				{
					return this.CanSelectFactuursjabloon((Factuursjabloontype) Enum.Parse(typeof(Factuursjabloontype), factuursjabloontype.ToString(), ignoreCase:true));
				});
			this.ClearFactuursjabloonCommand = new RelayCommand(execute:delegate(object factuursjabloontype)
				{
					this.ClearFactuursjabloon((Factuursjabloontype) Enum.Parse(typeof(Factuursjabloontype), factuursjabloontype.ToString(), ignoreCase:true));
				}, canExecute:delegate(object factuursjabloontype)
				{
					return this.CanClearFactuursjabloon((Factuursjabloontype) Enum.Parse(typeof(Factuursjabloontype), factuursjabloontype.ToString(), ignoreCase:true));
				});
			// These commands take the entity as their parameter instead of reading Entiteit, and
			// cast it with as, so a parameter of another type arrives as null and the Can methods
			// then return false.
			this.SelectEmailsjabloonCommand = new RelayCommand(execute:delegate(object entiteit)
				{
					this.SelectEmailsjabloon(entiteit as Entiteit);
				}, canExecute:delegate(object entiteit)
				{
					return this.CanSelectEmailsjabloon(entiteit as Entiteit);
				});
			this.ClearEmailsjabloonCommand = new RelayCommand(execute:delegate(object entiteit)
				{
					this.ClearEmailsjabloon(entiteit as Entiteit);
				}, canExecute:delegate(object entiteit)
				{
					return this.CanClearEmailsjabloon(entiteit as Entiteit);
				});
			this.SelectEmailDigitaleFactuurCommand = new RelayCommand(execute:delegate(object entiteit)
				{
					this.SelectEmailDigitaleFactuur(entiteit as Entiteit);
				}, canExecute:delegate(object entiteit)
				{
					return this.CanSelectEmailDigitaleFactuur(entiteit as Entiteit);
				});
			this.ClearEmailDigitaleFactuurCommand = new RelayCommand(execute:delegate(object entiteit)
				{
					this.ClearEmailDigitaleFactuur(entiteit as Entiteit);
				}, canExecute:delegate(object entiteit)
				{
					return this.CanClearEmailDigitaleFactuur(entiteit as Entiteit);
				});
			this.VerzendTestEmailCommand = new RelayCommand(execute:delegate(object entiteit)
				{
					this.VerzendTestEmail(entiteit as Entiteit);
				}, canExecute:delegate(object entiteit)
				{
					return this.CanVerzendTestEmail(entiteit as Entiteit);
				});
		}
		
		protected override void LoadData()
		{
			this.Landen = this.DbContext.Landen.OrderBy(l => l.Naam).ToList();
			// Load fills DbSet.Local; SelectFactuursjabloon and VerzendTestEmail query Local and
			// would find nothing without these two loads.
			this.DbContext.Factuursjablonen.Load();
			this.DbContext.FactuurEmailsjablonen.Load();

			this.EditEntiteit();
			base.LoadData();
		}

		/// <summary>
		/// Saves pending changes before switching to EntiteitId. If there are changes and the save
		/// fails, it returns and keeps the current entity. EntiteitId is then set back to match
		/// Entiteit.
		/// </summary>
		private void EditEntiteit()
		{
			if (this.HasChanges()
				&& !this.SaveModel()
				)
			{
				// With no entity loaded yet, ?? keeps the requested ID.
				this.EntiteitId = this.Entiteit?.ID ?? this.EntiteitId;
				return;
			}

			// FirstOrDefault yields null for an unknown ID, and the title then reads only
			// "Entiteit - ".
			this.Entiteit = this.DbContext.Entiteiten.FirstOrDefault(e => e.ID == this.EntiteitId);
			this.WindowTitle = string.Concat("Entiteit - ", this.Entiteit?.Naam);
		}

		private Entiteit _entiteit;
		public Entiteit Entiteit
		{
			get { return this._entiteit; }
			set
			{
				this._entiteit = value;
				this.RaisePropertyChanged("Entiteit");
			}
		}

		private List<Land> _landen;
		public List<Land> Landen
		{
			get { return this._landen; }
			set
			{
				this._landen = value;
				this.RaisePropertyChanged("Landen");
			}
		}

		public Factuurgroepniveau[] Factuurgroepniveaus => Factuurgroepniveau.Factuurgroepniveaus;
		public Factuurniveau[] Factuurniveaus => Factuurniveau.Factuurniveaus;
		public Factuurniveau[] Specificatieniveaus => Factuurniveau.Specificatieniveaus;

		public ICommand VorigeCommand { get; private set; }

		private void LoadVorige()
		{
			// Steps one position back from the current ID; with IDs [5, 8, 12] and current 8,
			// IndexOf gives 1 and the new ID is 5. CanLoadVorige keeps this from running on the
			// first ID.
			this.EntiteitId = this.EntiteitIds[this.EntiteitIds.IndexOf(this.EntiteitId) - 1];
			this.EditEntiteit();
		}

		private bool CanLoadVorige()
		{
			return 
				this.IsValid
				&& this.EntiteitIds != null
				&& this.Entiteit.ID != this.EntiteitIds.First()
				;
		}

		public ICommand VolgendeCommand { get; private set; }

		private void LoadVolgende()
		{
			// Mirror of LoadVorige: with [5, 8, 12] and current 8 the new ID is 12;
			// CanLoadVolgende blocks this on the last ID.
			this.EntiteitId = this.EntiteitIds[this.EntiteitIds.IndexOf(this.EntiteitId) + 1];
			this.EditEntiteit();
		}

		private bool CanLoadVolgende()
		{
			return
				this.IsValid
				&& this.EntiteitIds != null
				&& this.Entiteit.ID != this.EntiteitIds.Last()
				;
		}

		public ICommand SelectFactuursjabloonCommand { get; private set; }

		private void SelectFactuursjabloon(Factuursjabloontype factuursjabloontype)
		{
			var viewModel = new FactuursjabloonSelectViewModel();
			viewModel.DialogConfirmed += (sender,
				eventArgs) =>
			{
				// The dialog's selection is matched by ID in this context's local cache, so the
				// entity references the instance this context tracks; if the ID is not cached, the
				// slot is set to null.
				var factuursjabloon = this.DbContext.Factuursjablonen.Local.SingleOrDefault(f => f.ID == viewModel.CurrentSjabloon.ID);
				// Each enum member maps to one of the entity's three template slots; any other
				// value changes nothing.
				switch (factuursjabloontype)
				{
					case Factuursjabloontype.Factuur:
						this.Entiteit.Factuursjabloon = factuursjabloon;
						break;
					case Factuursjabloontype.Afspraakfactuursjabloon:
						this.Entiteit.AfspraakFactuursjabloon = factuursjabloon;
						break;
					case Factuursjabloontype.Abonnementfactuursjabloon:
						this.Entiteit.AbonnementFactuursjabloon = factuursjabloon;
						break;
				}
			};
			WindowService.Current.ShowDialog(viewModel);
		}

		private bool CanSelectFactuursjabloon(Factuursjabloontype factuursjabloontype)
		{
			// IsDefined is needed because Enum.Parse also accepts numeric strings and then yields
			// values that no member has.
			return Enum.IsDefined(typeof(Factuursjabloontype), factuursjabloontype);
		}

		public ICommand ClearFactuursjabloonCommand { get; private set; }

		private void ClearFactuursjabloon(Factuursjabloontype factuursjabloontype)
		{
			// Unlike CanClearFactuursjabloon, an undefined value throws here instead of being
			// ignored.
			if (!Enum.IsDefined(typeof(Factuursjabloontype), factuursjabloontype))
			{
				throw new InvalidOperationException($"Factuursjabloontype Not Defined: {factuursjabloontype}");
			}



			switch (factuursjabloontype)
			{
				case Factuursjabloontype.Factuur:
					this.Entiteit.Factuursjabloon = null;
					break;
				case Factuursjabloontype.Afspraakfactuursjabloon:
					this.Entiteit.AfspraakFactuursjabloon = null;
					break;
				case Factuursjabloontype.Abonnementfactuursjabloon:
					this.Entiteit.AbonnementFactuursjabloon = null;
					break;
			}
		}

		private bool CanClearFactuursjabloon(Factuursjabloontype factuursjabloontype)
		{
			if (!Enum.IsDefined(typeof(Factuursjabloontype), factuursjabloontype))
			{
				return false;
			}

			// Clearing is offered only when the chosen slot currently holds a template.
			switch (factuursjabloontype)
			{
				case Factuursjabloontype.Factuur:
					return this.Entiteit.Factuursjabloon != null;
				case Factuursjabloontype.Afspraakfactuursjabloon:
					return this.Entiteit.AfspraakFactuursjabloon != null;
				case Factuursjabloontype.Abonnementfactuursjabloon:
					return this.Entiteit.AbonnementFactuursjabloon != null;
				default:
					return false;
			}
		}
		
		public ICommand SelectEmailsjabloonCommand { get; private set; }

		private void SelectEmailsjabloon(Entiteit entiteit)
		{
			if (entiteit == null)
			{
				throw new ArgumentNullException("entiteit");
			}

			// The picker receives this context and the entity, and its SelectedEmailsjabloon is
			// assigned as is, without the Local lookup used for invoice templates.
			var viewModel = new EmailsjabloonSelectViewModel(this.DbContext,
				entiteit);
			viewModel.DialogConfirmed += (sender,
				eventArgs) =>
			{
				entiteit.Emailsjabloon = viewModel.SelectedEmailsjabloon;
			};
			WindowService.Current.ShowDialog(viewModel);
		}

		private bool CanSelectEmailsjabloon(Entiteit entiteit)
		{
			return entiteit != null;
		}

		public ICommand ClearEmailsjabloonCommand { get; private set; }

		private void ClearEmailsjabloon(Entiteit entiteit)
		{
			if (entiteit == null)
			{
				throw new ArgumentNullException("entiteit");
			}
			entiteit.Emailsjabloon = null;
		}

		private bool CanClearEmailsjabloon(Entiteit entiteit)
		{
			return entiteit?.Emailsjabloon != null;
		}

		public ICommand SelectEmailDigitaleFactuurCommand { get; private set; }

		private void SelectEmailDigitaleFactuur(Entiteit entiteit)
		{
			var viewModel = new OutlookAccountSelectViewModel
			{
			};
			viewModel.DialogConfirmed += (sender,
				ev) =>
			{
				// Only the chosen account's EmailAddress string is stored on the entity.
				entiteit.EmailDigitaleFactuur = viewModel.CurrentAccount.EmailAddress;
			};
			WindowService.Current.ShowDialog(viewModel);
		}

		private bool CanSelectEmailDigitaleFactuur(Entiteit entiteit)
		{
			return entiteit != null;
		}

		public ICommand ClearEmailDigitaleFactuurCommand { get; private set; }

		private void ClearEmailDigitaleFactuur(Entiteit entiteit)
		{
			if (entiteit == null)
			{
				throw new ArgumentNullException("entiteit");
			}

			entiteit.EmailDigitaleFactuur = null;
		}

		private bool CanClearEmailDigitaleFactuur(Entiteit entiteit)
		{
			// A whitespace-only address counts as empty, so there is nothing to clear.
			return !string.IsNullOrWhiteSpace(entiteit?.EmailDigitaleFactuur);
		}

		public ICommand VerzendTestEmailCommand { get; private set; }

		/// <summary>
		/// Static, so the last test recipient is shared by all instances and prefilled in the next
		/// test dialog, even after this window closes.
		/// </summary>
		private static string _testVoorEmail;
		private void VerzendTestEmail(Entiteit entiteit)
		{
			if (entiteit == null)
			{
				throw new ArgumentNullException("entiteit");
			}

			// Checks the templates preloaded in LoadData, not the database, and stops with a
			// message when there are none.
			if (!this.DbContext.FactuurEmailsjablonen.Local.Any())
			{
				WindowService.Current.ShowMessageDialog("De test e-mail kan niet verzonden worden vanwege het ontbreken van een e-mailsjabloon." + Environment.NewLine + Environment.NewLine + "E-mailsjablonen kunt u importeren in het beheer van de facturatie door middel van de optie E-mailsjablonen.");
				return;
			}

			var viewModel = new EmailSelectViewModel(_testVoorEmail);
			viewModel.DialogConfirmed += (sender,
				eventArgs) =>
			{
				// The address is remembered before sending, so it is kept even when the send
				// fails.
				_testVoorEmail = viewModel.Email;
				// The OutlookService is disposed after the attempt, whether the send succeeds or
				// throws.
				using (var outlookService = new OutlookService(this.DbContext))
				{
					// Missing rights to send on behalf of the given user get their own message;
					// every other exception falls through to the general error dialog with the
					// exception passed along.
					try
					{
						outlookService.VerzendTestMail(entiteit, _testVoorEmail);
						WindowService.Current.ShowMessageDialog("De test e-mail is verzonden naar " + _testVoorEmail + ".");
					}
					catch (UnauthorizedAccessException)
					{
						WindowService.Current.ShowErrorDialog("Het verzenden van de test e-mail is niet gelukt." + Environment.NewLine + Environment.NewLine + "U bent niet gemachtigd namens de opgegeven gebruiker e-mails te verzenden.");
					}
					catch (Exception exception)
					{
						WindowService.Current.ShowErrorDialog(exception, "Het verzenden van de test e-mail is niet gelukt.");
					}
				}
			};
			WindowService.Current.ShowDialog(viewModel);
		}

		private bool CanVerzendTestEmail(Entiteit entiteit)
		{
			return 
				entiteit != null
				&& this.IsValid;
		}

		protected override bool CanConfirm()
		{
			// OK is enabled only with a loaded entity, unsaved changes and no validation errors.
			return
				this.Entiteit != null
				&& this.HasChanges()
				&& this.IsValid;
		}

		protected override void Confirm()
		{
			// A failed save returns before base.Confirm, so the dialog is not confirmed and the
			// edits remain.
			if (!this.SaveModel())
			{
				return;
			}
			base.Confirm();
		}
	}
}
