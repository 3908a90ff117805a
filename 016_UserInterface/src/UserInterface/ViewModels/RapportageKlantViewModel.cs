/*
 * Read-only report data for the current relation. LoadData loads the relation, its Klant with
 * several reference data items, and its addresses. It then loads three filtered subsets of
 * KlantRelaties (chamber of commerce, tax office, UWV). After each load it raises a change notice
 * for the matching derived property on Relatie so bindings read it again.
 */
using BRANODEX.Configuration;
using BRANODEX.Domain;
using BRANODEX.Services;
using System.Data.Entity;
using System.Linq;
using UserInterface.MVVM;

namespace UserInterface.ViewModels
{
	public class RapportageKlantViewModel : WindowViewModel
	{
		private Relatie relatie;
		private string algemeenReportSjabloon;

		public Relatie Relatie
		{
			get => this.relatie;
			set
			{
				this.relatie = value;
				RaisePropertyChanged("Relatie");
			}
		}
		/// <summary>
		/// Exposes the fixed list of company classes for display.
		/// </summary>
		public Bedrijfsklasse[] Bedrijfsklassen => Bedrijfsklasse.Bedrijfsklassen;
		public string AlgemeenReportSjabloon
		{
			get => this.algemeenReportSjabloon;
			set
			{
				this.algemeenReportSjabloon = value;
				RaisePropertyChanged("AlgemeenReportSjabloon");
			}
		}

		public RapportageKlantViewModel()
		{
			this.WindowTitle = "Rapportagegegevens";
			this.WindowSubTitle = ApplicationState.Current.Relatie.ToString();
			this.WindowSubSubTitle = ApplicationState.Current.Relatie.RelatieTypeInformatie;
			this.IsReadOnly = true;
			// The report template is taken from configuration once, when the view model is built.
			this.AlgemeenReportSjabloon = ConfigService.Current.PmReportSjabloon;
		}

        protected override void LoadData()
		{
			this.Relatie = this.DbContext.Relaties
				.Where(r => r.ID == ApplicationState.Current.Relatie.ID)
				.Include(r => r.Klant.BtwSoort)
				.SingleOrDefault();

			// Omdat er met conditie-operators wordt gewerkt, moeten de RelatieAdressen apart geladen worden.
			this.DbContext.RelatieAdressen
				.Where(ra => ra.RelatieID == ApplicationState.Current.Relatie.ID)
				.Include(ra => ra.Adres.Land)
				.Load();
			// These Entry calls need the relation to exist and to have a Klant.
			this.DbContext.Entry(this.Relatie.Klant).Reference(k => k.Klantgroep).Load();
			this.DbContext.Entry(this.Relatie.Klant).Reference(k => k.Rechtsvorm).Load(); 
			this.DbContext.Entry(this.Relatie.Klant).Reference(k => k.SbiCode).Load(); 

			// Query().Where(...).Load() loads only the matching KlantRelaties. EF adds them to the
			// Relatie's collection, so the three loads add up.
			this.DbContext.Entry(this.Relatie).Collection(r => r.KlantRelaties).Query()
				.Where(kr => kr.GerelateerdeRelatie.Kvk != null)
				.Include(kr => kr.GerelateerdeRelatie.Kvk)
				.Include(kr => kr.GerelateerdeRelatie.RelatieAdressen.Select(ra => ra.Adres))
				.Load();

			// Notifies bindings after the load, since KvkRelatie is derived from the newly loaded
			// collection.
			this.Relatie.RaisePropertyChanged("KvkRelatie");

			this.DbContext.Entry(this.Relatie).Collection(r => r.KlantRelaties).Query()
				.Where(kr => kr.GerelateerdeRelatie.Belastingdienst != null)
				.Include(kr => kr.GerelateerdeRelatie.Belastingdienst)
				.Include(kr => kr.GerelateerdeRelatie.RelatieAdressen.Select(ra => ra.Adres))
				.Load();

			this.Relatie.RaisePropertyChanged("BelastingdienstRelatie");

			this.DbContext.Entry(this.Relatie).Collection(r => r.KlantRelaties).Query()
				.Where(kr => kr.GerelateerdeRelatie.Uwv != null)
				.Include(kr => kr.GerelateerdeRelatie.Uwv)
				.Include(kr => kr.GerelateerdeRelatie.RelatieAdressen.Select(ra => ra.Adres))
				.Load();

			this.Relatie.RaisePropertyChanged("UwvRelatie");

			base.LoadData();
		}
	}
}
