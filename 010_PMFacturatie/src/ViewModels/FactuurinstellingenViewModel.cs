using System;
using System.Windows.Input;
using BRANODEX;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.MVVM;

namespace PM_Facturatie.ViewModels
{
	/// <summary>
	/// Factuurinstellingen view model class.
	/// </summary>
	public class FactuurinstellingenViewModel : DialogViewModel
	{
		#region Fields

		private Factuur factuur;
		private bool isSpecificatieEditable;
		/// <summary>
		/// Guards against re-entry: setting an amount or percentage here raises PropertyChanged
		/// again, which would otherwise trigger the opposite case.
		/// </summary>
		private bool isOpslagKortingUpdate;

		#endregion // Fields

		#region Properties

		/// <summary>
		/// Retrieves whether changes have been made to the properties do not affect the appearance of PDF.
		/// </summary>
		public bool HasSjabloonChanges { get; private set;}

		/// <summary>
		/// Retrieves whether changes have been made to the properties that affect the appearance of PDF.
		/// </summary>
		public bool HasTotaalChanges { get; private set;}

		/// <summary>
		/// Retrieves whether changes have been made to the properties that affect the appearance of a digital invoice.
		/// </summary>
		public bool HasDigitaleFactuurChanges { get; private set; }

		/// <summary>
		/// Gets or sets the factuur.
		/// </summary>
		public Factuur Factuur
		{
			get { return factuur; }
			set
			{
				factuur = value;
				RaisePropertyChanged("Factuur");
			}
		}

		/// <summary>
		/// Retrieves whether to allow the user changing the properties on which the Specification PDF is based.
		/// </summary>
		public bool IsSpecificatieEditable
		{
			get { return isSpecificatieEditable; }
			set
			{
				isSpecificatieEditable = value;
				RaisePropertyChanged("IsSpecificatieEditable");	
			}
		}

		/// <summary>
		/// Gets the select "Ter Attentie Van" command.
		/// </summary>
		public ICommand SelectTerAttentieVanCommand { get; private set; }

		/// <summary>
		/// Gets the clear "Ter Attentie Van" command.
		/// </summary>
		public ICommand ClearTerAttentieVanCommand { get; private set; }

		/// <summary>
		/// Gets the select e-mail aanhef command.
		/// </summary>
		public ICommand SelectEmailaanhefCommand { get; private set; }

		/// <summary>
		/// Gets the clear e-mail aanhef command.
		/// </summary>
		public ICommand ClearEmailaanhefCommand { get; private set; }

		#endregion // Properties

		#region Construction
		/// <summary>
		/// Constructs a new instance of this class.
		/// </summary>
		/// <param name="factuur">The factuur to change. Cannot be null.</param>
		/// <param name="isSpecificatieEditable">Whether the user is allowed to change the properties the specification is based on (e.g.
		/// when the invoice belongs to another person or department or when one or more hours are missing).</param>
		public FactuurinstellingenViewModel(Factuur factuur, bool isSpecificatieEditable)
		{
			WindowTitle = "Factuurinstellingen";
			IsOkCancel = false;
			InitialWidth = 900;
			InitialHeight = 600;

			Factuur = factuur;
			IsSpecificatieEditable = isSpecificatieEditable;
		}
		#endregion

		#region Commands
		/// <inheritdoc />
		protected override void CreateCommands()
		{
			SelectTerAttentieVanCommand = new RelayCommand((param) => SelectTerAttentieVan());
			ClearTerAttentieVanCommand = new RelayCommand((param) => Factuur.TerAttentieVan = null, (param) => Factuur.TerAttentieVan != null);
			SelectEmailaanhefCommand = new RelayCommand((param) => SelectEmailaanhef());
			ClearEmailaanhefCommand = new RelayCommand((param) => Factuur.Emailaanhef = null, (param) => Factuur.Emailaanhef != null);
		}
		#endregion // Commands

		#region Loading

		/// <inheritdoc />
		protected override void OnLoaded()
		{
			// Subscribed on load and removed in OnClosed; without that removal the factuur would
			// keep this dialog alive and keep setting its flags.
			Factuur.PropertyChanged += OnFactuurPropertyChanged;
		}
		#endregion // Loading

		#region Functions

		private void SelectTerAttentieVan()
		{
			var dialogViewModel = new ContactpersoonSelectViewModel(Factuur.Relatie.ID);
			dialogViewModel.DialogConfirmed += (sender, e) =>
			{
				// The handler reads the confirmed selection from the sender, which is the dialog
				// that was shown.
				dialogViewModel = sender as ContactpersoonSelectViewModel;
				Factuur.TerAttentieVan = dialogViewModel.CurrentContactpersoon.Persoon.FactuurNaam;
			};
			WindowService.Current.ShowDialog(dialogViewModel);
		}

		private void SelectEmailaanhef()
		{
			var dialogViewModel = new ContactpersoonSelectViewModel(Factuur.Relatie.ID);
			dialogViewModel.DialogConfirmed += (sender, e) =>
			{
				dialogViewModel = sender as ContactpersoonSelectViewModel;
				Factuur.Emailaanhef = dialogViewModel.CurrentContactpersoon.Persoon.FactuurNaam;
			};
			WindowService.Current.ShowDialog(dialogViewModel);
		}

		private void OnFactuurPropertyChanged(object sender, System.ComponentModel.PropertyChangedEventArgs e)
		{
			switch(e.PropertyName)
			{
				case "Opslagpercentage":
					// Skips the change this handler made itself, so the derived amount does not
					// reset the percentage it came from.
					if (isOpslagKortingUpdate)
						return;
					HasTotaalChanges = true;
					isOpslagKortingUpdate = true;
					// Surcharge is a percentage of Bedrag, rounded to cents with halves away from
					// zero; for example 7.5 % of 123.30 is 9.2475, which becomes 9.25.
					Factuur.Opslagbedrag = Math.Round(Factuur.Opslagpercentage * Factuur.Bedrag / 100, 2, MidpointRounding.AwayFromZero);
					isOpslagKortingUpdate = false;
					break;
				case "Opslagbedrag":
					if (isOpslagKortingUpdate)
						return;
					HasTotaalChanges = true;
					isOpslagKortingUpdate = true;
					// A hand-entered amount no longer matches any percentage, so the percentage is
					// cleared to 0.
					Factuur.Opslagpercentage = 0;
					isOpslagKortingUpdate = false;
					break;
				case "Kortingspercentage":
					if (isOpslagKortingUpdate)
						return;
					HasTotaalChanges = true;
					isOpslagKortingUpdate = true;
					// The discount is based on BedragNaOpslag, so a surcharge counts before the
					// discount; for example 10 % of 110.05 is 11.005, which becomes 11.01.
					Factuur.Kortingsbedrag = Math.Round(Factuur.Kortingspercentage * Factuur.BedragNaOpslag / 100, 2, MidpointRounding.AwayFromZero);
					isOpslagKortingUpdate = false;
					break;
				case "Kortingsbedrag":
					if (isOpslagKortingUpdate)
						return;
					HasTotaalChanges = true;
					isOpslagKortingUpdate = true;
					// A hand-entered discount amount clears the percentage for the same reason as
					// the surcharge.
					Factuur.Kortingspercentage = 0;
					isOpslagKortingUpdate = false;
					break;
                // These fields affect only the digital invoice, so they do not mark template
                // changes.
                case "VoorEmail":
                case "VoorEmail2":
                case "Emailaanhef":
                    HasDigitaleFactuurChanges = true;
                    break; 
                // Any other property change, including ones not related to the PDF, counts as a
                // template change.
                default:
					HasSjabloonChanges = true;
					break;
			}
		}
		#endregion // Functions

		#region Unloading

		/// <inheritdoc />
		public override void OnClosed()
		{
			Factuur.PropertyChanged -= OnFactuurPropertyChanged;
			base.OnClosed();
		}
		#endregion // Unloading
	}
}
