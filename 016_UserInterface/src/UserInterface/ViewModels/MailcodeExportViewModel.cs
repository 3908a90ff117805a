/*
 * Loads all relation contact persons, with their person, address and relation data, plus the mail
 * codes, and narrows them to the contacts that carry the mail codes the user selected. The
 * contact's own status, the relation's status, a search text and a death-date filter narrow the
 * list further. Every filter setter recomputes FilteredContactpersonen through ZoekContactpersonen
 * and then rebuilds UserMessage through CreateMailcodeUserMessage. That order matters because the
 * message counts the freshly filtered list. Until LoadData has filled relatieContactpersonen,
 * filtering yields null.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Text;
using System.Windows.Input;
using BusinessLogic;
using BRANODEX;
using BRANODEX.Domain;
using UserInterface.MVVM;

namespace UserInterface.ViewModels
{
	public class MailcodeExportViewModel : WindowViewModel
	{
		private List<Mailcode> mailcodes;

		private IList selectedMailcodes;

		private List<RelatieContactpersoon> relatieContactpersonen;

		private List<RelatieContactpersoon> filteredContactpersonen;

		private bool isVervallen;

		/// <summary>
		/// When true, a contact must carry every selected mail code (intersection); when false,
		/// carrying any one of them is enough.
		/// </summary>
		private bool isDoorsnede = true;

		/// <summary>
		/// Three-state filter on the person's death date: null ignores it, true keeps only persons
		/// with an Overlijdensdatum, false keeps only persons without one.
		/// </summary>
		private bool? isOverleden;

		/// <summary>
		/// Active contacts and active relations are shown by default; lapsed ones appear only when
		/// IsVervallen or IsRelatieVervallen is set. If both flags of a pair are false, no contact
		/// passes.
		/// </summary>
		private bool isActief = true;

		private bool isRelatieActief = true;

		private bool isRelatieVervallen;

		private string zoektekst = "";

		private string userMessage;

		public bool IsDoorsnede
		{
			get
			{
				return isDoorsnede;
			}
			set
			{
				isDoorsnede = value;
				// The list is filtered before the message is built, because
				// CreateMailcodeUserMessage reads FilteredContactpersonen.
				FilteredContactpersonen = ZoekContactpersonen();
				UserMessage = CreateMailcodeUserMessage();
				RaisePropertyChanged("IsDoorsnede");
			}
		}

		public List<Mailcode> Mailcodes
		{
			get
			{
				return mailcodes;
			}
			set
			{
				mailcodes = value;
				RaisePropertyChanged("Mailcodes");
			}
		}

		public IList SelectedMailcodes
		{
			get
			{
				return selectedMailcodes;
			}
			set
			{
				selectedMailcodes = value;
				FilteredContactpersonen = ZoekContactpersonen();
				UserMessage = CreateMailcodeUserMessage();
				RaisePropertyChanged("SelectedMailcodes");
			}
		}

		public List<RelatieContactpersoon> FilteredContactpersonen
		{
			get
			{
				return filteredContactpersonen;
			}
			set
			{
				filteredContactpersonen = value;
				RaisePropertyChanged("FilteredContactpersonen");
			}
		}

		public bool IsActief
		{
			get
			{
				return isActief;
			}
			set
			{
				isActief = value;
				FilteredContactpersonen = ZoekContactpersonen();
				UserMessage = CreateMailcodeUserMessage();
				RaisePropertyChanged("IsActief");
			}
		}

		public bool IsVervallen
		{
			get
			{
				return isVervallen;
			}
			set
			{
				isVervallen = value;
				FilteredContactpersonen = ZoekContactpersonen();
				UserMessage = CreateMailcodeUserMessage();
				RaisePropertyChanged("IsVervallen");
			}
		}

		public bool? IsOverleden
		{
			get
			{
				return isOverleden;
			}
			set
			{
				isOverleden = value;
				FilteredContactpersonen = ZoekContactpersonen();
				UserMessage = CreateMailcodeUserMessage();
				RaisePropertyChanged("IsOverleden");
			}
		}

		public bool IsRelatieActief
		{
			get
			{
				return isRelatieActief;
			}
			set
			{
				isRelatieActief = value;
				FilteredContactpersonen = ZoekContactpersonen();
				UserMessage = CreateMailcodeUserMessage();
				RaisePropertyChanged("IsRelatieActief");
			}
		}

		public bool IsRelatieVervallen
		{
			get
			{
				return isRelatieVervallen;
			}
			set
			{
				isRelatieVervallen = value;
				FilteredContactpersonen = ZoekContactpersonen();
				UserMessage = CreateMailcodeUserMessage();
				RaisePropertyChanged("IsRelatieVervallen");
			}
		}

		public string Zoektekst
		{
			get
			{
				return zoektekst;
			}
			set
			{
				// Unlike the other filter setters, this one skips refiltering and notification
				// when the text is unchanged.
				if (!(value == zoektekst))
				{
					zoektekst = value;
					FilteredContactpersonen = ZoekContactpersonen();
					UserMessage = CreateMailcodeUserMessage();
					RaisePropertyChanged("Zoektekst");
				}
			}
		}

		public string UserMessage
		{
			get
			{
				return userMessage;
			}
			set
			{
				userMessage = value;
				RaisePropertyChanged("UserMessage");
			}
		}

		/// <summary>
		/// These labels are read from LabelService.Current on every get, so they reflect its
		/// current values rather than a snapshot.
		/// </summary>
		public string OmschrijvingAccountant => LabelService.Current.OmschrijvingAccountant;

		public string OmschrijvingClientbegeleider => LabelService.Current.OmschrijvingClientbegeleider;

		public string OmschrijvingDeclarant => LabelService.Current.OmschrijvingDeclarant;

		public string OmschrijvingFiscaalAdviseur => LabelService.Current.OmschrijvingFiscaalAdviseur;

		public string OmschrijvingKwaliteitsbeoordelaar => LabelService.Current.OmschrijvingKwaliteitsbeoordelaar;

		public ICommand NavigateMailcodesCommand { get; private set; }

		public ICommand NavigateMailcodeExportCommand { get; private set; }

		public MailcodeExportViewModel()
		{
			// The window is read-only and not tied to one relation; it only lists and filters.
			base.WindowTitle = "Mailcodes";
			base.WindowSubTitle = "Export";
			base.IsRelatieSpecifiek = false;
			base.IsReadOnly = true;
		}

		protected override void CreateCommands()
		{
			// Both commands navigate without the flag set, one back to the mail code list and one
			// to this export view.
			NavigateMailcodesCommand = new BRANODEX.RelayCommand(delegate
			{
				Navigate(typeof(MailcodesViewModel), false);
			});
			NavigateMailcodeExportCommand = new BRANODEX.RelayCommand(delegate
			{
				Navigate(typeof(MailcodeExportViewModel), false);
			});
		}

		protected override void LoadData()
		{
			// These lookup sets are loaded into the context up front, before the contacts are
			// queried.
			DbContext.Aanheffen.Load();
			DbContext.Landen.Load();
			DbContext.Entiteiten.Load();
			DbContext.Klantgroepen.Load();
			DbContext.Rechtsvormen.Load();
			DbContext.Personeel.Load();
			// The eager includes bring person, addresses and relation details into memory, so the
			// in-memory filtering and sorting below need no further queries.
			relatieContactpersonen = DbContext.RelatieContactpersonen.Include((RelatieContactpersoon r) => r.Persoon.Adres).Include((RelatieContactpersoon r) => (from ra in r.Relatie.RelatieAdressen
				select ra.Adres)).Include((RelatieContactpersoon r) => r.Relatie.Klant)
				.Include((RelatieContactpersoon r) => r.Relatie.Leverancier)
				.Include((RelatieContactpersoon r) => r.Relatie.Adviseur)
				.Include((RelatieContactpersoon r) => r.Relatie.Kvk)
				.Include((RelatieContactpersoon r) => r.Relatie.Belastingdienst)
				.Include((RelatieContactpersoon r) => r.Relatie.Uwv)
				.OrderBy((RelatieContactpersoon r) => r.Persoon.VolledigeNaam)
				.ToList();
			Mailcodes = (from m in DbContext.Mailcodes
				orderby m.Naam
				select m).ToList();
			// Loads the contact–mail code links into the context, where the mail code filter reads
			// them through r.ContactpersoonMailcodes.
			DbContext.ContactpersoonMailcodes.Load();
			base.LoadData();
		}

		private List<RelatieContactpersoon> ZoekContactpersonen()
		{
			// With no mail code selected or no data loaded, the result is null rather than an
			// empty list; CreateMailcodeUserMessage then also returns null.
			if (SelectedMailcodes == null || SelectedMailcodes.Count == 0 || relatieContactpersonen == null)
			{
				return null;
			}
			// Each contact must pass four checks. Its own status must match IsActief or
			// IsVervallen, and its relation's status must match IsRelatieActief or
			// IsRelatieVervallen. The search text must be empty or found case-insensitively in
			// VolledigeNaam or Roepnaam. The death-date filter must also match. For example, with
			// the defaults, a lapsed contact of an active relation is dropped.
			IEnumerable<RelatieContactpersoon> gefilterdeContactpersonen = relatieContactpersonen.Where((RelatieContactpersoon r) => ((IsActief && !r.IsVervallen) || (IsVervallen && r.IsVervallen)) && ((IsRelatieActief && r.Relatie.IsActieveRelatie) || (IsRelatieVervallen && !r.Relatie.IsActieveRelatie)) && (string.IsNullOrEmpty(Zoektekst) || (!string.IsNullOrEmpty(r.Persoon.VolledigeNaam) && r.Persoon.VolledigeNaam.Contains(Zoektekst, StringComparison.OrdinalIgnoreCase)) || (!string.IsNullOrEmpty(r.Persoon.Roepnaam) && r.Persoon.Roepnaam.Contains(Zoektekst, StringComparison.OrdinalIgnoreCase))) && (!IsOverleden.HasValue || (IsOverleden == true && r.Persoon.Overlijdensdatum.HasValue) || (!IsOverleden.Value && !r.Persoon.Overlijdensdatum.HasValue))).ToList();
			// The mail code check follows IsDoorsnede. With A and B selected, a contact linked
			// only to A passes when IsDoorsnede is false (Any) but fails when it is true (All).
			gefilterdeContactpersonen = ((!IsDoorsnede) ? gefilterdeContactpersonen.Where((RelatieContactpersoon r) => SelectedMailcodes.Cast<Mailcode>().ToList().Any((Mailcode m) => r.ContactpersoonMailcodes.Select((ContactpersoonMailcode cm) => cm.Mailcode).Contains(m))) : gefilterdeContactpersonen.Where((RelatieContactpersoon r) => SelectedMailcodes.Cast<Mailcode>().ToList().All((Mailcode m) => r.ContactpersoonMailcodes.Select((ContactpersoonMailcode cm) => cm.Mailcode).Contains(m))));
			// The result is sorted by full name again after filtering.
			return gefilterdeContactpersonen.OrderBy((RelatieContactpersoon r) => r.Persoon.VolledigeNaam).ToList();
		}

		private string CreateMailcodeUserMessage()
		{
			if (FilteredContactpersonen == null || FilteredContactpersonen.Count == 0)
			{
				return null;
			}
			int aantalVervallenContacten = FilteredContactpersonen.Count((RelatieContactpersoon r) => r.IsVervallen);
			int aantalOverledenPersonen = FilteredContactpersonen.Count((RelatieContactpersoon r) => r.Persoon.Overlijdensdatum.HasValue);
			int aantalVervallenRelaties = FilteredContactpersonen.Count((RelatieContactpersoon r) => !r.Relatie.IsActieveRelatie);
			// The counts can overlap, since one contact may be lapsed, belong to a lapsed relation
			// and be deceased. For example, 5 contacts with 2 lapsed and 1 deceased give "Uw
			// mailcode selectie bevat 5 contactpersonen (2 vervallen contacten, 1 overleden
			// persoon)."
			StringBuilder stringBuilder = new StringBuilder($"Uw mailcode selectie bevat {FilteredContactpersonen.Count()} contactpersonen");
			if (aantalVervallenContacten > 0 || aantalVervallenRelaties > 0 || aantalOverledenPersonen > 0)
			{
				stringBuilder.Append(" (");
				if (aantalVervallenContacten > 0)
				{
					stringBuilder.Append($"{aantalVervallenContacten} vervallen {((aantalVervallenContacten > 1) ? "contacten" : "contact")}");
				}
				if (aantalVervallenRelaties > 0)
				{
					if (aantalVervallenContacten > 0)
					{
						stringBuilder.Append(", ");
					}
					stringBuilder.Append($"{aantalVervallenRelaties} vervallen {((aantalVervallenRelaties > 1) ? "relaties" : "relatie")}");
				}
				if (aantalOverledenPersonen > 0)
				{
					// A comma is added only when an earlier part was written, so the parenthesised
					// list never starts with a separator.
					if (aantalVervallenContacten > 0 || aantalVervallenRelaties > 0)
					{
						stringBuilder.Append(", ");
					}
					stringBuilder.Append($"{aantalOverledenPersonen} overleden {((aantalOverledenPersonen > 1) ? "personen" : "persoon")}");
				}
				stringBuilder.Append(")");
			}
			stringBuilder.Append(".");
			return stringBuilder.ToString();
		}
	}
}
