/*
 * Collects settings for a single invoice created from a subscription agreement: an email invoice
 * template, an invoice grouping level with a matching invoice level, and whether the customer pays
 * by direct debit. LoadData fetches the agreement by ID with its relation, customer and entity.
 * OnLoaded then fills the defaults from that agreement through the template and invoice services.
 * A command lets the user pick another template, and confirming is only possible once a template
 * is set.
 */
using System;
using System.Data.Entity;
using System.Linq;
using System.Windows.Input;
using BRANODEX;
using BRANODEX.Facturatie.Domain;

namespace PM_Facturatie.ViewModels
{
	public class CreateAbonnementLosseFactuurViewModel: MVVM.DialogViewModel
	{
		private readonly int afspraakID;
		private Factuurafspraak afspraak;

		private Factuursjabloon factuursjabloon;
		public Factuursjabloon Factuursjabloon
		{
			get { return factuursjabloon; }
			set
			{
				factuursjabloon = value;
				RaisePropertyChanged("Factuursjabloon");
			}
		}

		private int factuurgroepniveauID;
		public int FactuurgroepniveauID
		{
			get { return factuurgroepniveauID; }
			set
			{
				factuurgroepniveauID = value;
				// When the group level changes, keep the current invoice level only if it belongs
				// to the new group; otherwise fall back to the lowest ID. Example: if the new
				// group offers levels 3 and 5 and the current level is 2, it becomes 3.
				if (!Factuurniveaus.Select(f => f.ID).Contains(FactuurniveauID))
				{
					FactuurniveauID = Factuurniveaus.Select(f => f.ID).Min(f => f);
				}
				// Factuurniveaus is computed from FactuurgroepniveauID on every read, so raising
				// its change notice makes bound lists re-query it.
				RaisePropertyChanged("Factuurniveaus");
				RaisePropertyChanged("FactuurgroepniveauID");
			}
		}
		
		private int factuurniveauID;
		public int FactuurniveauID
		{
			get { return factuurniveauID; }
			set
			{
				factuurniveauID = value;
				RaisePropertyChanged("FactuurniveauID");
			}
		}

		private bool isIncasso;
		public bool IsIncasso
		{
			get { return isIncasso; }
			set
			{
				isIncasso = value;
				RaisePropertyChanged("IsIncasso");
			}
		}

		public Factuurgroepniveau[] Factuurgroepniveaus { get { return Factuurgroepniveau.GetFactuurgroepniveaus(Factuurtype.Abonnement);} }
		public Factuurniveau[] Factuurniveaus { get { return Factuurniveau.GetFactuurniveaus(FactuurgroepniveauID); } }
		
		public ICommand SelectFactuursjabloonCommand { get; private set; }

		public CreateAbonnementLosseFactuurViewModel(int afspraakID)
		{
			WindowTitle = "Factuur instellingen";
			IsReadOnly = true;
			InitialWidth = 620;
			InitialHeight = 320;
			this.afspraakID = afspraakID;
		}

		protected override void CreateCommands()
		{
			SelectFactuursjabloonCommand = new RelayCommand(param => SelectFactuursjabloon());
		}

		protected override void LoadData()
		{
			// Loading all templates fills the context's Local cache, which SelectFactuursjabloon
			// searches to resolve the chosen template by ID.
			DbContext.Factuursjablonen.Load();
			afspraak = DbContext.Factuurafspraken.Include(a => a.Relatie.Klant).Include(a => a.Entiteit).SingleOrDefault(a => a.ID == afspraakID);
			base.LoadData();
		}

		/// <summary>
		/// Relies on afspraak having been loaded by LoadData, since its Relatie, Entiteit and Klant
		/// are read here.
		/// </summary>
		protected override void OnLoaded()
		{
			var service = new BusinessLogic.FactuursjabloonService(DbContext);
			Factuursjabloon = service.GetFactuursjabloon(afspraak.Relatie, afspraak.Entiteit, Factuursjabloontype.Email);
			BusinessLogic.FactuurService.GetFactuurgroepering(afspraak.Relatie, afspraak.Entiteit, Factuurtype.LosseFactuur, out int gid, out int fid);
			// The group level goes first because its setter may overwrite FactuurniveauID;
			// assigning fid afterwards makes the service's level the final value.
			FactuurgroepniveauID = gid;
			FactuurniveauID = fid;
			IsIncasso = afspraak.Relatie.Klant.IsIncasso;
		}

		private void SelectFactuursjabloon()
		{
			var dialogViewModel = new FactuursjabloonSelectViewModel();
			// The picked template is matched by ID against this context's locally loaded
			// templates, so Factuursjabloon holds the instance tracked by this DbContext.
			dialogViewModel.DialogConfirmed += (sender, e) => Factuursjabloon = DbContext.Factuursjablonen.Local.SingleOrDefault(f => f.ID == dialogViewModel.CurrentSjabloon.ID);
			MVVM.WindowService.Current.ShowDialog(dialogViewModel);
		}

		protected override bool CanConfirm()
		{
			return Factuursjabloon != null;
		}
	}
}
