/*
 * Shows the facturaties behind one invoice line in a child FacturatiesViewModel that works on the
 * parent's DbContext instead of its own. LoadData first pulls the related dagregistraties, with
 * their Werkcode and Artikel, into that parent context and then hands the line to the child view
 * model.
 */
using System;
using System.Data.Entity;
using System.Linq;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.BusinessLogic;
using PM_Facturatie.MVVM;

namespace PM_Facturatie.ViewModels
{
	public class FactuurregelGrondslagViewModel : DialogViewModel
	{
		private readonly Factuurregel _factuurregel;
		private readonly Entities _parentDbContext;
		
		public FactuurregelGrondslagViewModel(Factuurregel factuurregel,
			ViewModel parentViewModel,
			Entities parentDbContext)
		{
			this._factuurregel = factuurregel ?? throw new ArgumentNullException("factuurregel");
			if (parentViewModel == null)
			{
				throw new ArgumentNullException("parentViewModel");
			}
			if (parentDbContext == null)
			{
				throw new ArgumentNullException("parentDbContext");
			}
			this.FacturatiesViewModel = new FacturatiesViewModel(parentViewModel,
				parentDbContext);
			this._parentDbContext = parentDbContext;

			this.WindowTitle = "Factuurregelgrondslag";
			this.IsOkCancel = false;
			this.InitialWidth = 900;
			this.InitialHeight = 600;
			this.Image = "pack://application:,,,/BRANODEX.Images;component/Dark/Grondslag48.png";
		}

		private FacturatiesViewModel _facturatiesViewModel;
		public FacturatiesViewModel FacturatiesViewModel
		{
			get => this._facturatiesViewModel;
			set => this.SetProperty(ref this._facturatiesViewModel,
				value);
		}

		protected override void LoadData()
		{
			var dagregistratiesIds = this._factuurregel.Facturaties.Select(facturatie => facturatie.Dagregistratie.ID).ToArray();
			// The IDs are passed to HelperService.SplitIDs with 100, and each resulting group is
			// queried separately, so each Contains list holds only that group.
			var overigeDagregistratiesIdsList = HelperService.SplitIDs(dagregistratiesIds, 100);

			for (var i = 0; i < overigeDagregistratiesIdsList.Length; i++)
			{
				var overigeDagregistratiesIds = overigeDagregistratiesIdsList[i];
				// Matches dagregistraties whose BasisregistratieID is one of the collected IDs,
				// not their own ID; Load only fills the parent context's cache.
				this._parentDbContext.Dagregistraties.Where(dagregistratie => overigeDagregistratiesIds.Contains(dagregistratie.BasisregistratieID.Value))
					.Include(dagregistratie => dagregistratie.Werkcode)
					.Include(dagregistratie => dagregistratie.Artikel)
					.Load();
			}

			// Assigned after loading, so the child view model finds the related rows already
			// tracked.
			this.FacturatiesViewModel.Factuurregel = this._factuurregel;
		}
	}
}
