/*
 * Lists customer relations for management, filtered by organisation or private customer, customer
 * group, active state and search text. Each filter setter calls LoadReadOnlyData only when its
 * value actually changes. GetRelaties turns the current filter state into one read-only query.
 * Customer groups for the filter are read once and cached.
 */
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Windows.Input;

using UserInterface.MVVM;
using BRANODEX.Domain;
using BRANODEX;
using BRANODEX.Services;

namespace UserInterface.ViewModels
{
	public class KlantenBeheerViewModel : RelatiesBeheerViewModelBase
	{
		private bool isOrganisatie = true;
		private bool isParticulier = true;
		private Klantgroep? klantgroep;
		private List<Klantgroep>? klantgroepen;


		public bool IsOrganisatie
		{
			get { return isOrganisatie; }
			set
			{
				if (value == isOrganisatie) return;

				isOrganisatie = value;
				LoadReadOnlyData();
				RaisePropertyChanged(nameof(IsOrganisatie));
			}
		}
		public bool IsParticulier
		{
			get { return isParticulier; }
			set
			{
				if (value == isParticulier) return;

				isParticulier = value;
				LoadReadOnlyData();
				RaisePropertyChanged(nameof(IsParticulier));
			}
		}
		public Klantgroep? Klantgroep
		{
			get { return klantgroep; }
			set
			{
				if (value == klantgroep) return;

				klantgroep = value;
				LoadReadOnlyData();
				RaisePropertyChanged(nameof(Klantgroep));
			}
		}
		public List<Klantgroep> Klantgroepen
		{
			get
			{
				// The list is read once without tracking, sorted by name, and reused for the
				// lifetime of the view model.
				if (klantgroepen == null)
					klantgroepen = DbContext.Klantgroepen.AsNoTracking().OrderBy(k => k.Naam).ToList();

				return klantgroepen;
			}
		}


		public KlantenBeheerViewModel() : base(RelatieType.Klanten)
		{
			WindowTitle = "Beheer - Klanten";
		}

		public ICommand CreateParticulierCommand { get; private set; } = null!;
		public ICommand VerantwoordelijkenCommand { get; private set; } = null!;

		protected override void CreateCommands()
		{
			CreateParticulierCommand = new RelayCommand(_ => CreateParticulier());
			// The responsible-persons screen can only be opened with access to
			// KlantVerantwoordelijken.
			VerantwoordelijkenCommand = new RelayCommand(_ => Navigate(typeof(KlantVerantwoordelijkenViewModel)), _ => AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.KlantVerantwoordelijken));

			base.CreateCommands();
		}


		protected override List<Relatie> GetRelaties()
		{
			// The ID is copied to a local variable because the ?. operator is not allowed inside
			// the expression tree passed to Where.
			int? klantgroepID = Klantgroep?.ID;
			// Both type flags are ORed together, so with IsOrganisatie true and IsParticulier
			// false only non-private customers remain, and with both false none remain.
			// IsVervallen != IsActief means the active view shows customers that have not lapsed.
			// An empty search text disables the text filter, and a null klantgroepID disables the
			// group filter.
			return
				DbContext.Relaties.AsNoTracking()
					.Include(r => r.Entiteit)
					.Include(r => r.Klant.Klantgroep)
					.Include(r => r.Klant.Rechtsvorm)
					.Include(r => r.Klant.SbiCode)
					.Include(r => r.Klant.BtwSoort)
					.Include(r => r.RelatieAdressen.Select(ra => ra.Adres.Land))
					.Where(r =>
						r.Klant != null && r.Klant.IsVervallen != IsActief &&
						(
							IsOrganisatie && r.Klant.IsParticulier == false ||
							IsParticulier && r.Klant.IsParticulier == true
						) &&
						(klantgroepID == null || r.Klant.KlantgroepID == klantgroepID) &&
						(string.IsNullOrEmpty(Zoektekst) ||
							r.Zoekcode.Contains(Zoektekst) ||
							r.Naam.Contains(Zoektekst) ||
							r.Klant.Klantnummer.Contains(Zoektekst)
						)
					)
					.OrderBy(r => r.Zoekcode)
					.ToList();
		}

		private void CreateParticulier()
		{
			// A new private customer is created by navigating to a RelatieBeheerViewModel for
			// Particulieren, not by showing a dialog.
			RelatieBeheerViewModel dialogViewModel = new RelatieBeheerViewModel(RelatieType.Particulieren);

			WindowService.Current.GoTo(dialogViewModel);
		}
	}
}
