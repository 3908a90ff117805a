/*
 * Edits the invoice template setting of one relation and entity: either it has its own template
 * (HeeftEigenSjabloon) or one of the stored templates is selected. LoadData loads all templates
 * sorted by name. When no template ID was passed in, it asks FactuursjabloonService for the
 * template that applies to the relation, entity and template type, then preselects it from the
 * loaded list. Confirm needs either the own-template flag or a selected template.
 */
namespace PM_Facturatie.ViewModels
{
    using System.Collections.Generic;
    using System.Data.Entity;
    using System.Linq;

    using BRANODEX.Domain.DataAnnotations;
    using BRANODEX.Facturatie.Domain;

    using PM_Facturatie.BusinessLogic;
    using PM_Facturatie.MVVM;
    
	public class FactuursjablooninstellingenViewModel : DialogViewModel
	{
        #region Fields
        private readonly int relatieID;
        private readonly int entiteitID;
        /// <summary>
        /// Not readonly, because LoadData fills it from FactuursjabloonService when the constructor
        /// received null.
        /// </summary>
        private int? factuursjabloonID;
        private readonly Factuursjabloontype factuursjabloontype;
        #endregion

        public bool HeeftEigenSjabloon
        {
            get { return this.heeftEigenSjabloon; }
            set
            {
                this.heeftEigenSjabloon = value;
                this.RaisePropertyChanged(nameof(this.HeeftEigenSjabloon));
            }
        }

        public Factuursjabloon Factuursjabloon
        {
            get { return this.factuursjabloon; }
            set
            {
                this.factuursjabloon = value;
                this.RaisePropertyChanged(nameof(this.Factuursjabloon));
            }
        }

        public List<Factuursjabloon> Factuursjablonen
        {
            get { return this.factuursjablonen; }
            set
            {
                this.factuursjablonen = value;
                this.RaisePropertyChanged(nameof(this.Factuursjablonen));
            }
        }

        #region Constructors
        public FactuursjablooninstellingenViewModel(int relatieID, int entiteitID, bool heeftEigenSjabloon, int? factuursjabloonID, Factuursjabloontype factuursjabloontype)
        {
            this.WindowTitle = "Factuursjabloon";
            this.InitialWidth = 570;
            this.InitialHeight = 350;

            this.relatieID = relatieID;
            this.entiteitID = entiteitID;

			this.HeeftEigenSjabloon = heeftEigenSjabloon;
            this.factuursjabloonID = factuursjabloonID;
            this.factuursjabloontype = factuursjabloontype;
        }
        #endregion

		#region Methods

		protected override void LoadData()
        {
			this.Factuursjablonen = this.DbContext.Factuursjablonen.OrderBy(f => f.Naam).ToList();
			// The relation is loaded with its Klant, and both it and the entity are only used for
			// the service lookup below.
			var currentRelatie = this.DbContext.Relaties.Include(r => r.Klant).SingleOrDefault(r => r.ID == this.relatieID);
			var currentEntiteit = this.DbContext.Entiteiten.SingleOrDefault(e => e.ID == this.entiteitID);

			if (!this.factuursjabloonID.HasValue)
			{
				var factuursjabloonService = new FactuursjabloonService(this.DbContext);
				// The null-conditional keeps the ID null when the service finds no template, so
				// nothing is preselected.
				this.factuursjabloonID = factuursjabloonService.GetFactuursjabloon(currentRelatie, currentEntiteit, this.factuursjabloontype)?.ID;
			}

			if (this.factuursjabloonID.HasValue)
				this.Factuursjabloon = this.Factuursjablonen.SingleOrDefault(f => f.ID == this.factuursjabloonID.Value);

			base.LoadData();
		}

		#endregion

		#region Methods overriden
		protected override bool CanConfirm()
		{
			return this.HeeftEigenSjabloon || this.Factuursjabloon != null;
		}
		#endregion

        #region Fields
        private bool heeftEigenSjabloon;
        private Factuursjabloon factuursjabloon;
        private List<Factuursjabloon> factuursjablonen;
        #endregion
	}
}
