using BRANODEX.Facturatie.Domain;
using PM_Facturatie.MVVM;
using PM_Facturatie.ViewModels;
using BRANODEX;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Input;

namespace PM_Facturatie.ViewModels
{
	/// <summary>
	/// Dialog view model for a new invoice line, where the choice of relation and group is required
	/// only when the constructor data demands it.
	/// </summary>
	public class FactuurregelCreateViewModel : DialogViewModel
	{
		#region Properties

		private List<Relatie> subrelaties;
		private int groepniveauID;

		public bool IsRelatieRequired
		{
			get 
			{
				// A relation is required only when subrelations exist; a null or empty list makes
				// the choice optional.
				return subrelaties != null && subrelaties.Any();
			}
		}

		public bool IsGroepRequired
		{
			get
			{
				// A group is required only for a positive group level.
				return groepniveauID > 0;
			}
		}

		private Relatie relatie;
		/// <summary>
		/// De geselecteerde relatie.
		/// </summary>
		public Relatie Relatie
		{
			get 
			{ 
				return relatie; 
			}
			set
			{
				this.relatie = value;
				RaisePropertyChanged(nameof(Relatie));
			}
		}

		private string groep;
		/// <summary>
		/// De geselecteerde groep.
		/// </summary>
		public string Groep
		{
			get
			{
				return groep;
			}
			set
			{
				this.groep = value;
				RaisePropertyChanged(nameof(Groep));
			}
		}

		/// <summary>
		/// Command voor het selecteren van een relatie.
		/// </summary>
		public ICommand SelectRelatieCommand
		{
			get;
			private set;
		}

		/// <summary>
		/// Command voor het selecteren van een groep.
		/// </summary>
		public ICommand SelectGroepCommand
		{
			get;
			private set;
		}

		#endregion

		#region Construction and initialization

		/// <summary>
		/// Constructor
		/// </summary>
		/// <param name="subrelaties">De subrelaties van ingelogde beheerder.</param>
		public FactuurregelCreateViewModel(List<Relatie> subrelaties, Relatie relatie, int groepniveauID, string groep)
		{
			this.WindowTitle = "Nieuwe factuurregel";
			this.IsReadOnly = true;
			this.InitialWidth = 400;
			this.InitialHeight = 300;
			this.subrelaties = subrelaties;
			// The passed-in relation and group are kept only when they are required, so otherwise
			// they stay null.
			if (this.IsRelatieRequired)
			{
				this.Relatie = relatie;
			}
			
			this.groepniveauID = groepniveauID;
			if (this.IsGroepRequired)
			{
				this.Groep = groep;
			}
		}

		/// <summary>
		/// Creëert de commands die in het model worden gebruikt.
		/// </summary>
		protected override void CreateCommands()
		{
			this.SelectRelatieCommand = new RelayCommand(param => this.SelectRelatie(), param => this.CanSelectRelatie());
			this.SelectGroepCommand = new RelayCommand(param => this.SelectGroep(), param => this.IsGroepRequired);
		}

		#endregion

		#region Methode

		/// <summary>
		/// Open het modal venster waarin de gebruiker een relatie kan kiezen.
		/// </summary>
		private void SelectRelatie()
		{
			RelatieSelectViewModel dialogViewModel = new RelatieSelectViewModel(this.subrelaties);
			dialogViewModel.DialogConfirmed += (sender, e) =>
				{
					// Zoek de relatie op
					dialogViewModel = sender as RelatieSelectViewModel;
					this.Relatie = dialogViewModel.CurrentRelatie;
				};

			WindowService.Current.ShowDialog(dialogViewModel);
		}

		/// <summary>
		/// Bepaald of de gebruiker een relatie mag selecteren.
		/// </summary>
		/// <returns>True als de gebruiker een relatie mag selecteren, anders false.</returns>
		private bool CanSelectRelatie()
		{
			if (!this.IsRelatieRequired)
				return false;

			// With exactly one subrelation that is already selected, there is nothing left to
			// choose.
			if (this.subrelaties.Count == 1 && this.Relatie == this.subrelaties[0])
				return false;

			return true;
		}

		/// <summary>
		/// Open het modal venster waarin de gebruiker een groep kan kiezen.
		/// </summary>
		private void SelectGroep()
		{
			FactuurgroepSelectViewModel dialogViewModel = new FactuurgroepSelectViewModel(this.groepniveauID);
			dialogViewModel.DialogConfirmed += (sender, e) =>
			{
				// Zoek de groep op
				dialogViewModel = sender as FactuurgroepSelectViewModel;
				// The group is taken from the dialog only on confirmation; a cancelled dialog
				// keeps the current value.
				this.Groep = dialogViewModel.CurrentGroep;
			};

			WindowService.Current.ShowDialog(dialogViewModel);
		}

		#endregion
		#region Validation

		/// <summary>
		/// Bepaald of het huidige viewmodel in staat is om de DialogConfirmed event te raisen.
		/// </summary>
		/// <returns>True als het viewmodel in staat is om de DialogConfirmed event te raisen, anders false.</returns>
		protected override bool CanConfirm()
		{
			if (this.IsRelatieRequired && this.Relatie == null)
			{
				return false;
			}

			// A group made up only of whitespace counts as missing.
			if (this.IsGroepRequired && string.IsNullOrWhiteSpace(this.Groep))
			{
				return false;
			}

			return true;
		}

		#endregion
	}
}
