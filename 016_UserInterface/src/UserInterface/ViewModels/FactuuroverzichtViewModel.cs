/*
 * Sets up a read-only window titled "Facturen" that is not tied to one relation. On load it picks
 * an Entiteit and passes it, with the current year, to a nested FacturenViewModel, which it then
 * activates.
 */
using BRANODEX;
using BRANODEX.Domain;
using System;
using System.Linq;

namespace UserInterface.ViewModels
{
	public class FactuuroverzichtViewModel : MVVM.WindowViewModel
	{
		private FacturenViewModel facturenViewModel;
		public FacturenViewModel FacturenViewModel
		{
			get { return facturenViewModel; }
			set
			{
				facturenViewModel = value;
				RaisePropertyChanged("FacturenViewModel");
			}
		}

		public FactuuroverzichtViewModel()
		{
			WindowTitle = "Facturen";
			WindowSubTitle = "Overzicht";
			moduleLogo = "pack://application:,,,/PM.Images;component/Module/PmFacturering48.png";
			IsRelatieSpecifiek = false;
			IsReadOnly = true;
		}
		protected override void OnLoaded()
		{
			// Sorting on the boolean puts IsDefault true first, and names break ties. With A (not
			// default) and B (default), B is chosen. With no default, the alphabetically first
			// name wins. With no entities, null is passed on.
			var entiteit = DbContext.Entiteiten.OrderByDescending(e => e.IsDefault).ThenBy(e => e.Naam).FirstOrDefault();
			FacturenViewModel = new FacturenViewModel(this)
			{
				Jaar = DateTime.Today.Year,
				Entiteit = entiteit,
			};
			FacturenViewModel.IsActive = true;
		}
	}
}
