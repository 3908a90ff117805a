/*
 * Lists the relations of one RelatieType whose data is incomplete, letting the user pick one
 * field, or all fields at once, to check. The constructor fixes the type, the window title and the
 * list of selectable fields; LoadData then reads all relations of that type from the database into
 * an in-memory list. Each time CurrentVeld changes, ZoekRelaties runs the predicate from
 * CreateFilter over that list and publishes the sorted result through FilteredRelaties. Setting
 * RelatieType or CurrentRelatie also recomputes the two Show flags that decide whether
 * klant-specific fields are shown.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data.Entity;
using System.Collections.ObjectModel;

using BRANODEX.Domain;
using BusinessLogic;
using UserInterface.MVVM;

namespace UserInterface.ViewModels
{
	/// <summary>
	/// ViewModel van het scherm met relaties die onvolledige gegevens hebben.
	/// </summary>
	public class RelatieOnvolledigeGegevensViewModel : WindowViewModel
	{
		#region Building blocks

		/// <summary>
		/// One entry in the field selection list, pairing the field the filter checks with the
		/// label shown to the user.
		/// </summary>
		public class VeldInfo
		{
			#region Properties

			public VeldID ID { get; set; }
			public string Naam { get; set; }

			#endregion

			#region Standard methods

			public VeldInfo(VeldID id, string naam)
			{
				ID = id;
				Naam = naam;
			}

			/// <summary>
			/// Returning Naam lets a list or combobox show the label without a display template.
			/// </summary>
			public override string ToString()
			{
				return Naam;
			}

			#endregion
		}

		/// <summary>
		/// Selects which check CreateFilter applies. AlleVelden applies every check at once.
		/// </summary>
		public enum VeldID
		{
			Email,
			Internetadres,
			Telefoonnummer,
			Faxnummer,
			Entiteit,
			Vestigingsadres,
			Postadres,
			Factuuradres,
			StatutairAdres,
			Klantnummer,
			Klantgroep,
			Clientbegeleider,
			Declarant,
			Accountant,
			FiscaalAdviseur,
			Rechtsvorm,
			Bedrijfsklasse,
			Startdatum,
			FiscaalNummer,
			BtwNummer,
			BtwIdentificatienummer,
			LhNummer,
			SbiCode,
			Branchegroep,
			Branche,
			UittrekselKvK,
			KvkNummer,
			InschrijfdatumKvK,
			DatumOprichting,
			Vestigingsnummer,
			AantalWerknemersVastgelegdKvk,
			AansluitnummerUwv,
			Entiteitsnummer,
			ElektronischeAangifte,
			AlleVelden
		}

		#endregion

		#region Fields

		private RelatieType relatieType;

		//De gebruikte lijst met alle relaties.
		private List<Relatie> relaties;

		/// <summary>
		/// The subset of relaties that fails the chosen check, sorted by Zoekcode. It stays null
		/// until LoadData has run.
		/// </summary>
		private List<Relatie> filteredRelaties;

		/// <summary>
		/// Initialised here because the constructor fills it through LoadZoekvelden before any
		/// binding takes place.
		/// </summary>
		private ObservableCollection<VeldInfo> velden = new ObservableCollection<VeldInfo>();

		private Relatie currentRelatie;

		private bool showKlantVelden;

		private bool showOrganisatieKlantVelden;

		private VeldInfo currentVeld;

		#endregion

		#region Properties

		/// <summary>
		/// The setter keeps ShowKlantVelden in step, so that flag never needs to be set separately.
		/// </summary>
		public RelatieType RelatieType
		{
			get { return relatieType; }
			set
			{
				relatieType = value;
				ShowKlantVelden = RelatieType == RelatieType.Klant;
				RaisePropertyChanged("RelatieType");
			}
		}

		public List<Relatie> FilteredRelaties
		{
			get { return filteredRelaties; }
			set
			{
				filteredRelaties = value;
				RaisePropertyChanged("FilteredRelaties");
			}
		}

		public Relatie CurrentRelatie
		{
			get { return currentRelatie; }
			set
			{
				currentRelatie = value;
				// Organisation-only klant fields apply only to a selected non-particulier relation
				// on a Klant screen. A null selection hides them.
				ShowOrganisatieKlantVelden = RelatieType == RelatieType.Klant && CurrentRelatie != null && !CurrentRelatie.IsParticuliereKlant;
				RaisePropertyChanged("CurrentRelatie");
			}
		}

		public bool ShowKlantVelden
		{
			get { return showKlantVelden; }
			set
			{
				showKlantVelden = value;
				RaisePropertyChanged("ShowKlantVelden");
			}
		}

		public bool ShowOrganisatieKlantVelden
		{
			get { return showOrganisatieKlantVelden; }
			set
			{
				showOrganisatieKlantVelden = value;
				RaisePropertyChanged("ShowOrganisatieKlantVelden");
			}
		}

		public ObservableCollection<VeldInfo> Velden
		{
			get { return this.velden; }
			set
			{
				this.velden = value;
				RaisePropertyChanged("Velden");
			}
		}

		public VeldInfo CurrentVeld
		{
			get { return currentVeld; }
			set
			{
				// Reselecting the same entry skips a needless re-query of the list.
				if (currentVeld == value) return;

				currentVeld = value;
				// The list is rebuilt before the change is announced, so anything reacting to
				// CurrentVeld already sees the matching relations.
				FilteredRelaties = ZoekRelaties();
				RaisePropertyChanged("CurrentVeld");
			}
		}

		#region Properties voor de comboboxen

		/// <summary>
		/// Values for the Bedrijfsklasse combobox. The role labels below come from LabelService, so
		/// the screen and the field list use the same wording.
		/// </summary>
		public Bedrijfsklasse[] Bedrijfsklassen { get { return Bedrijfsklasse.Bedrijfsklassen; } }

		public string OmschrijvingAccountant { get { return LabelService.Current.OmschrijvingAccountant; } }
		public string OmschrijvingClientbegeleider { get { return LabelService.Current.OmschrijvingClientbegeleider; } }
		public string OmschrijvingDeclarant { get { return LabelService.Current.OmschrijvingDeclarant; } }
		public string OmschrijvingFiscaalAdviseur { get { return LabelService.Current.OmschrijvingFiscaalAdviseur; } }
		public string OmschrijvingKwaliteitsbeoordelaar { get { return LabelService.Current.OmschrijvingKwaliteitsbeoordelaar; } }

		#endregion

		#endregion

		#region Constructors

		public RelatieOnvolledigeGegevensViewModel(RelatieType relatieType)
		{
			// Set through the property, not the field, so ShowKlantVelden is derived too. This
			// must happen before LoadZoekvelden, which reads RelatieType.
			this.RelatieType = relatieType;

			#region Set Help and Title

			switch (RelatieType)
			{
				case RelatieType.Klant:
					this.WindowTitle = "Klanten";
					break;

				case RelatieType.Prospect:
					this.WindowTitle = "Prospects";
					break;

				case RelatieType.Leverancier:
					this.WindowTitle = "Leveranciers";
					break;

				case RelatieType.Adviseur:
					this.WindowTitle = "Adviseurs";
					break;

				case RelatieType.Overig:
					this.WindowTitle = "Overige relaties";
					break;

				// A type without its own case gets an empty title.
				default:
					this.WindowTitle = "";
					break;
			}
			this.helpFile = "pm-record/beheer.html";

			#endregion

			this.WindowSubTitle = "Onvolledige gegevens";
			this.IsRelatieSpecifiek = false;
			// The screen only shows and filters relations. It does not edit them.
			this.IsReadOnly = true;
			// Only fills the selection list. Relations are read later in LoadData, so any
			// CurrentVeld chosen before then yields a null list.
			this.LoadZoekvelden();
		}

		#endregion

		/// <summary>
		/// Reloads the relations and restores the selection by ID, because after a reload the old
		/// Relatie object is not part of the new list.
		/// </summary>
		protected override void LoadData()
		{
			//Bewaar het ID van de currentRelatie ivm het herladen
			int currentRelatieID = (this.CurrentRelatie != null) ? this.CurrentRelatie.ID : 0;

			//Laad de gegevens
			this.relaties = DbContext.Relaties
														.Where(RelatieService.CreateRelatieTypeFilter(this.RelatieType, true))
														.Include(r => r.Klant.SbiCode)
														.Include(r => r.RelatieAdressen.Select(ra => ra.Adres))
														.ToList();
			// Loading these sets into the context lets Entity Framework's relationship fix-up
			// attach referenced entities, such as Entiteit, Rechtsvorm or Klantgroep, that the
			// filter and the screen read from the loaded relations.
			DbContext.Entiteiten.Load();
			DbContext.Landen.Load();
			DbContext.Personeel.Load();
			DbContext.Rechtsvormen.Load();
			DbContext.Klantgroepen.Load();
			DbContext.Branchegroepen.Load();
			DbContext.Branches.Load();

			//Geef de geladen relaties aan het control in een gesorteerde lijst
			this.FilteredRelaties = this.ZoekRelaties();

			// An ID of 0 means nothing was selected, so the selection is left as it is. If the old
			// relation no longer fails the check, SingleOrDefault gives null and the selection is
			// cleared.
			if (currentRelatieID > 0)
			{
				this.CurrentRelatie = FilteredRelaties.SingleOrDefault(r => r.ID == currentRelatieID);
			}
			base.LoadData();
		}

		#region LoadZoekvelden, ZoekRelaties en CreateFilter

		/// <summary>
		/// Filters in memory, with no database round trip, so switching fields is cheap. Only
		/// LoadData refreshes the underlying list.
		/// </summary>
		private List<Relatie> ZoekRelaties()
		{
			// Before the first LoadData there is nothing to filter, and null is passed on rather
			// than an empty list.
			if (this.relaties == null) return null;

			//Sorteer de relaties voor tevoorschijn te komen
			return this.relaties
									.Where(this.CreateFilter())
									.OrderBy(r => r.Zoekcode)
									.ToList();
		}

		private Func<Relatie, bool> CreateFilter()
		{
			// With no field chosen, every loaded relation is shown.
			if (this.CurrentVeld == null) return r => true;

			// Each clause reads "not the chosen field and not AlleVelden, or the field is filled".
			// So a clause only bites for the chosen field, and the negation keeps the relations
			// where it fails. Example: with Email chosen, a relation with an empty Email makes its
			// clause false and is shown, while one with an Email but no phone number passes every
			// clause and is hidden. With AlleVelden, any single failing clause shows the relation.
			// Relations without a Klant skip every Klant clause. Particulier klanten count as
			// complete for StatutairAdres and for most company fields. AantalWerknemers counts as
			// missing when it is null or 0. ElektronischeAangifte needs a user name, password and
			// pincode.
			return r => !(
								 (this.CurrentVeld.ID != VeldID.AlleVelden && this.CurrentVeld.ID != VeldID.Email || !string.IsNullOrEmpty(r.Email))
									&& (this.CurrentVeld.ID != VeldID.AlleVelden && this.CurrentVeld.ID != VeldID.Internetadres || !string.IsNullOrEmpty(r.Internetadres))
									&& (this.CurrentVeld.ID != VeldID.AlleVelden && this.CurrentVeld.ID != VeldID.Telefoonnummer || !string.IsNullOrEmpty(r.Telefoonnummer))
									&& (this.CurrentVeld.ID != VeldID.AlleVelden && this.CurrentVeld.ID != VeldID.Faxnummer || !string.IsNullOrEmpty(r.Faxnummer))
									&& (this.CurrentVeld.ID != VeldID.AlleVelden && this.CurrentVeld.ID != VeldID.Entiteit || r.Entiteit != null)
									&& (this.CurrentVeld.ID != VeldID.AlleVelden && this.CurrentVeld.ID != VeldID.Vestigingsadres || r.Vestigingsadres != null && r.Vestigingsadres.IsVolledig)
									&& (this.CurrentVeld.ID != VeldID.AlleVelden && this.CurrentVeld.ID != VeldID.Postadres || r.Postadres != null && r.Postadres.IsVolledig)
									&& (this.CurrentVeld.ID != VeldID.AlleVelden && this.CurrentVeld.ID != VeldID.Factuuradres || r.Factuuradres != null && r.Factuuradres.IsVolledig)
																	//StatutairAdres hoort enkel de controleren wanneer de relatie geen particuliere klant is.
																	&& (this.CurrentVeld.ID != VeldID.AlleVelden && this.CurrentVeld.ID != VeldID.StatutairAdres || ((r.Klant != null && r.Klant.IsParticulier) || (r.StatutairAdres != null && r.StatutairAdres.IsVolledig)))
																	&& (r.Klant == null || (this.CurrentVeld.ID != VeldID.AlleVelden && this.CurrentVeld.ID != VeldID.Klantnummer || !string.IsNullOrEmpty(r.Klant.Klantnummer))
									&& (this.CurrentVeld.ID != VeldID.AlleVelden && this.CurrentVeld.ID != VeldID.Klantgroep || (r.Klant.Klantgroep != null))
									&& (this.CurrentVeld.ID != VeldID.AlleVelden && this.CurrentVeld.ID != VeldID.Clientbegeleider || r.Klant.Clientbegeleider != null)
									&& (this.CurrentVeld.ID != VeldID.AlleVelden && this.CurrentVeld.ID != VeldID.Declarant || r.Klant.Declarant != null)
									&& (this.CurrentVeld.ID != VeldID.AlleVelden && this.CurrentVeld.ID != VeldID.Accountant || r.Klant.Accountant != null)
									&& (this.CurrentVeld.ID != VeldID.AlleVelden && this.CurrentVeld.ID != VeldID.FiscaalAdviseur || r.Klant.FiscaalAdviseur != null)
									&& (this.CurrentVeld.ID != VeldID.AlleVelden && this.CurrentVeld.ID != VeldID.Rechtsvorm || r.Klant.Rechtsvorm != null)
									&& (this.CurrentVeld.ID != VeldID.AlleVelden && this.CurrentVeld.ID != VeldID.Bedrijfsklasse || r.Klant.Bedrijfsklasse != null)
									&& (this.CurrentVeld.ID != VeldID.AlleVelden && this.CurrentVeld.ID != VeldID.Startdatum || r.Klant.Startdatum != null)
									&& (this.CurrentVeld.ID != VeldID.AlleVelden && this.CurrentVeld.ID != VeldID.FiscaalNummer || !string.IsNullOrEmpty(r.Klant.RSIN))
									&& (this.CurrentVeld.ID != VeldID.AlleVelden && this.CurrentVeld.ID != VeldID.BtwNummer || (r.Klant.IsParticulier || !string.IsNullOrEmpty(r.Klant.BtwNummer)))
									&& (this.CurrentVeld.ID != VeldID.AlleVelden && this.CurrentVeld.ID != VeldID.BtwIdentificatienummer || (r.Klant.IsParticulier || !string.IsNullOrEmpty(r.Klant.BtwIdentificatienummer)))
									&& (this.CurrentVeld.ID != VeldID.AlleVelden && this.CurrentVeld.ID != VeldID.LhNummer || (r.Klant.IsParticulier || !string.IsNullOrEmpty(r.Klant.LhNummer)))
									&& (this.CurrentVeld.ID != VeldID.AlleVelden && this.CurrentVeld.ID != VeldID.SbiCode || (r.Klant.IsParticulier || r.Klant.SbiCode != null))
									&& (this.CurrentVeld.ID != VeldID.AlleVelden && this.CurrentVeld.ID != VeldID.Branchegroep || (r.Klant.IsParticulier || r.Klant.Branchegroep != null))
									&& (this.CurrentVeld.ID != VeldID.AlleVelden && this.CurrentVeld.ID != VeldID.Branche || (r.Klant.IsParticulier || r.Klant.Branche != null))
									&& (this.CurrentVeld.ID != VeldID.AlleVelden && this.CurrentVeld.ID != VeldID.UittrekselKvK || (r.Klant.IsParticulier || r.Klant.KvkUittrekselDocID != null))
									&& (this.CurrentVeld.ID != VeldID.AlleVelden && this.CurrentVeld.ID != VeldID.KvkNummer || !string.IsNullOrEmpty(r.Klant.KvkNummer))
									&& (this.CurrentVeld.ID != VeldID.AlleVelden && this.CurrentVeld.ID != VeldID.InschrijfdatumKvK || (r.Klant.IsParticulier || r.Klant.InschrijfdatumKvK != null))
									&& (this.CurrentVeld.ID != VeldID.AlleVelden && this.CurrentVeld.ID != VeldID.DatumOprichting || (r.Klant.IsParticulier || r.Klant.DatumOprichting != null))
									&& (this.CurrentVeld.ID != VeldID.AlleVelden && this.CurrentVeld.ID != VeldID.Vestigingsnummer || (r.Klant.IsParticulier || !string.IsNullOrEmpty(r.Klant.Vestigingsnummer)))
									&& (this.CurrentVeld.ID != VeldID.AlleVelden && this.CurrentVeld.ID != VeldID.AantalWerknemersVastgelegdKvk || (r.Klant.IsParticulier || (r.Klant.AantalWerknemersVastgelegdKvk != null && r.Klant.AantalWerknemersVastgelegdKvk != 0)))
									&& (this.CurrentVeld.ID != VeldID.AlleVelden && this.CurrentVeld.ID != VeldID.AansluitnummerUwv || (r.Klant.IsParticulier || !string.IsNullOrEmpty(r.Klant.AansluitnummerUwv)))
									&& (this.CurrentVeld.ID != VeldID.AlleVelden && this.CurrentVeld.ID != VeldID.Entiteitsnummer || (r.Klant.IsParticulier || !string.IsNullOrEmpty(r.Klant.Entiteitsnummer)))
									&& (this.CurrentVeld.ID != VeldID.AlleVelden && this.CurrentVeld.ID != VeldID.ElektronischeAangifte || !string.IsNullOrEmpty(r.Klant.ElektronischeAangifteGebruikersnaam) && !string.IsNullOrEmpty(r.Klant.ElektronischeAangifteWachtwoord) && !string.IsNullOrEmpty(r.Klant.ElektronischeAangiftePincode)))
								);
		}

		/// <summary>
		/// Fields that apply to every relation type come first. Klant-only checks are added only
		/// for Klant screens, and AlleVelden is always last.
		/// </summary>
		private void LoadZoekvelden()
		{
			this.Velden.Add(new VeldInfo(VeldID.Email, "E-mailadres"));
			this.Velden.Add(new VeldInfo(VeldID.Internetadres, "Internetadres"));
			this.Velden.Add(new VeldInfo(VeldID.Telefoonnummer, "Telefoonnummer"));
			this.Velden.Add(new VeldInfo(VeldID.Faxnummer, "Faxnummer"));
			this.Velden.Add(new VeldInfo(VeldID.Entiteit, "Entiteit"));
			this.Velden.Add(new VeldInfo(VeldID.Vestigingsadres, "Vestigingsadres"));
			this.Velden.Add(new VeldInfo(VeldID.Postadres, "Postadres"));
			this.Velden.Add(new VeldInfo(VeldID.Factuuradres, "Factuuradres"));
			this.Velden.Add(new VeldInfo(VeldID.StatutairAdres, "Statutair adres"));
			if (RelatieType == RelatieType.Klant)
			{
				this.Velden.Add(new VeldInfo(VeldID.Klantnummer, "Klantnummer"));
				this.Velden.Add(new VeldInfo(VeldID.Klantgroep, "Klantgroep"));
				// The role labels come from LabelService, so they match the labels used elsewhere
				// on the screen.
				this.Velden.Add(new VeldInfo(VeldID.Clientbegeleider, OmschrijvingClientbegeleider));
				this.Velden.Add(new VeldInfo(VeldID.Declarant, OmschrijvingDeclarant));
				this.Velden.Add(new VeldInfo(VeldID.Accountant, OmschrijvingAccountant));
				this.Velden.Add(new VeldInfo(VeldID.FiscaalAdviseur, OmschrijvingFiscaalAdviseur));
				this.Velden.Add(new VeldInfo(VeldID.Rechtsvorm, "Rechtsvorm"));
				this.Velden.Add(new VeldInfo(VeldID.Bedrijfsklasse, "Bedrijfsklasse"));
				this.Velden.Add(new VeldInfo(VeldID.Startdatum, "Klant sinds"));
				this.Velden.Add(new VeldInfo(VeldID.FiscaalNummer, "RSIN/BSN"));
				this.Velden.Add(new VeldInfo(VeldID.BtwNummer, "Omzetbelastingnummer"));
				this.Velden.Add(new VeldInfo(VeldID.BtwIdentificatienummer, "BTW-identificatienummer"));
				this.Velden.Add(new VeldInfo(VeldID.LhNummer, "LH-nummer"));
				this.Velden.Add(new VeldInfo(VeldID.SbiCode, "SBI Code"));
				this.Velden.Add(new VeldInfo(VeldID.Branchegroep, "Branchegroep"));
				this.Velden.Add(new VeldInfo(VeldID.Branche, "Branche"));
				this.Velden.Add(new VeldInfo(VeldID.UittrekselKvK, "Uittreksel KvK"));
				this.Velden.Add(new VeldInfo(VeldID.KvkNummer, "Kvk-nummer"));
				this.Velden.Add(new VeldInfo(VeldID.InschrijfdatumKvK, "Inschrijfdatum KvK"));
				this.Velden.Add(new VeldInfo(VeldID.DatumOprichting, "Datum oprichting"));
				this.Velden.Add(new VeldInfo(VeldID.Vestigingsnummer, "Vestigingsnummer"));
				this.Velden.Add(new VeldInfo(VeldID.AantalWerknemersVastgelegdKvk, "Aantal werknemers"));
				this.Velden.Add(new VeldInfo(VeldID.AansluitnummerUwv, "Aansluitnummer UWV"));
				this.Velden.Add(new VeldInfo(VeldID.Entiteitsnummer, "Entiteitsnummer"));
				this.Velden.Add(new VeldInfo(VeldID.ElektronischeAangifte, "Elektronische Aangifte aanmeldgegevens"));
			}
			// This entry combines every check in CreateFilter, including the Klant checks,
			// although non-Klant screens list only the general fields.
			this.Velden.Add(new VeldInfo(VeldID.AlleVelden, "Alle velden"));
		}

		#endregion
	}
}
