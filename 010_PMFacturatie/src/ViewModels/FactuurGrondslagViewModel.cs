using BRANODEX.Facturatie.Domain;
using PM_Facturatie.BusinessLogic;
using PM_Facturatie.MVVM;
using System;
using System.Data.Entity;
using System.Linq;

namespace PM_Facturatie.ViewModels
{
	/// <summary>
	/// Factuurgrondslag view model class.
	/// </summary>
	public class FactuurGrondslagViewModel : DialogViewModel
	{
		#region Fields

		private readonly Factuur _factuur;
		private readonly Entities _parentDbContext;
		private FacturatiesViewModel _facturatiesViewModel;

		#endregion // Fields

		#region Construction

		/// <summary>
		/// Constructs a new instance of this class.
		/// </summary>
		/// <param name="factuur">The factuur to load Factuurgrondslag for. Cannot be null.</param>
		/// <param name="parentViewModel">The parent view model. Cannot be null.</param>
		/// <param name="parentDbContext">The parent database context.</param>
		public FactuurGrondslagViewModel(Factuur factuur, ViewModel parentViewModel, Entities parentDbContext)
		{
			// The parent view model is checked after the two fields are set, but the constructor
			// still throws before anything uses them.
			_factuur = factuur ?? throw new ArgumentNullException(nameof(factuur));
			_parentDbContext = parentDbContext ?? throw new ArgumentNullException(nameof(parentDbContext));
			if (parentViewModel is null)
			{
				throw new ArgumentNullException(nameof(parentViewModel));
			}

			FacturatiesViewModel = new FacturatiesViewModel(parentViewModel, parentDbContext);
			Image = "pack://application:,,,/BRANODEX.Images;component/Dark/Grondslag48.png";
			WindowTitle = "Factuurgrondslag";
			IsOkCancel = false;
			InitialWidth = 900;
			InitialHeight = 700; 
		}
		#endregion

		#region Properties

		/// <summary>
		/// Gets or sets the facturaties view model.
		/// </summary>
		public FacturatiesViewModel FacturatiesViewModel
		{
			get { return _facturatiesViewModel; }
			set { SetProperty(ref _facturatiesViewModel, value); }
		}
		#endregion // Properties

		#region Loading

		/// <inheritdoc />
		protected override void LoadData()
		{
			// Yields one Dagregistratie ID per Facturatie, so the same ID can appear more than
			// once.
			var facturaties = _factuur.Factuurregels.SelectMany(f => f.Facturaties).Select(f => f.Dagregistratie.ID);
			// Load dagregistraties in chuncks met de include's in de query heen. Als alle records in 1 keer worden geladen
			// ontstaat er een Index of range is out of bounds exception.
			foreach (var idList in HelperService.SplitIDs(facturaties, 100))
			{
				// Load() pulls the records with their Werkcode and Artikel into the parent
				// context, where the factuur's navigation properties can then find them.
				_parentDbContext.Dagregistraties
					.Where(d => idList.Contains(d.BasisregistratieID.Value))
					.Include(d => d.Werkcode)
					.Include(d => d.Artikel)
					.Load();
			}

			// Assigned only after loading, so the facturaties view sees the related data already
			// present in the context.
			FacturatiesViewModel.Factuur = _factuur;
		}
		#endregion // Loading
	}
}
