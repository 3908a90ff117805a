/*
 * Sets the invoice template and the incasso flag for a Factuurafspraak, optionally starting from
 * an existing invoice. LoadData first fills Factuursjablonen, sorted by Naam, and loads the base
 * invoice when its id is positive. The template is taken from that invoice if it has one.
 * Otherwise FactuursjabloonService supplies a default for the relation, the entity and a template
 * type chosen from Afspraaktype. IsIncasso follows the same base-invoice-first rule. Confirming
 * requires a selected template.
 */
using System.Collections.ObjectModel;
using System.Data.Entity;
using System.Linq;
using BRANODEX;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.BusinessLogic;
using PM_Facturatie.MVVM;

namespace PM_Facturatie.ViewModels
{
	public class AfspraakfactuurinstellingenViewModel : DialogViewModel
	{
		private readonly int _relatieId;
		private readonly int _entiteitId;
		/// <summary>
		/// A value of 0 means no base invoice; the single-argument constructor passes 0.
		/// </summary>
		private readonly int _basisfactuurId;
		private Afspraaktype _afspraaktype;
		private Factuur _basisfactuur;
		private bool _isIncasso;
		private Factuursjabloon _factuursjabloon;
		/// <summary>
		/// The selected Factuursjabloon is always looked up by ID in this collection, so the
		/// selection is one of the listed instances.
		/// </summary>
		public ObservableCollection<Factuursjabloon> Factuursjablonen { get; } = new ObservableCollection<Factuursjabloon>();

		public AfspraakfactuurinstellingenViewModel(Factuurafspraak afspraak, int basisfactuurId)
		{
			Afspraaktype = afspraak.Afspraaktype;
			_relatieId = afspraak.RelatieID;
			_entiteitId = afspraak.EntiteitID;
			_basisfactuurId = basisfactuurId;

			WindowTitle = "Factuurinstellingen";
			IsReadOnly = true;
			InitialWidth = 500;
			InitialHeight = 290;
		}

		public AfspraakfactuurinstellingenViewModel(Factuurafspraak afspraak) : this(afspraak, 0)
		{
		}

		public Afspraaktype Afspraaktype
		{
			get => _afspraaktype;
			set => SetProperty(ref _afspraaktype, value);
		}

		public Factuur Basisfactuur
		{
			get => _basisfactuur;
			set => SetProperty(ref _basisfactuur, value);
		}

		public bool IsIncasso
		{
			get => _isIncasso;
			set => SetProperty(ref _isIncasso, value);
		}

		public Factuursjabloon Factuursjabloon
		{
			get => _factuursjabloon;
			set => SetProperty(ref _factuursjabloon, value);
		}

		protected override void LoadData()
		{
			LoadFactuursjablonen();
			// For ids of 0 or below, Basisfactuur stays null and the default-template branch runs.
			if (_basisfactuurId > 0)
			{
				Basisfactuur = DbContext.Facturen.SingleOrDefault(f => f.ID == _basisfactuurId);
			}

			var relatie = DbContext.Relaties.Include(r => r.Klant).SingleOrDefault(r => r.ID == _relatieId);
			if (Basisfactuur?.FactuursjabloonID != null)
			{
				Factuursjabloon = Factuursjablonen.SingleOrDefault(f => f.ID == Basisfactuur.FactuursjabloonID.Value);
			}
			else
			{
				// Bepaal sjabloon op basis van het afspraaktype
				var sjabloontype = Afspraaktype == Afspraaktype.Periodiek ? Factuursjabloontype.Periodiek : Factuursjabloontype.Afspraak;
				var sjabloonservice = new FactuursjabloonService(DbContext);
				var entiteit = DbContext.Entiteiten.SingleOrDefault(e => e.ID == _entiteitId);
				var defaultSjabloon = sjabloonservice.GetFactuursjabloon(relatie, entiteit, sjabloontype);
				if (defaultSjabloon != null)
				{
					// If the default template's ID is not in the loaded list, no template is
					// selected and confirming stays disabled.
					Factuursjabloon = Factuursjablonen.SingleOrDefault(f => f.ID == defaultSjabloon.ID);
				}
			}
			// The base invoice's flag wins. Without one, the customer's IsIncasso is used, or
			// false when the relation is not found.
			IsIncasso = Basisfactuur?.IsIncasso ?? (relatie != null && relatie.Klant.IsIncasso);
			base.LoadData();
		}

		private void LoadFactuursjablonen()
		{
			var sjablonen = DbContext.Factuursjablonen.OrderBy(factuursjabloon => factuursjabloon.Naam).ToArray();
			Factuursjablonen.AddRange(sjablonen);
		}

		protected override bool CanConfirm()
		{
			return Factuursjabloon != null;
		}
	}
}
