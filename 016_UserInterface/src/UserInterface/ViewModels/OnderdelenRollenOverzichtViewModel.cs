/*
 * Read-only overview of active authorisations, sorted by role name and then by object name. After
 * the list is read, the roles and active authorisation objects are loaded into the same context so
 * EF can fill in each authorisation's Rol and Object links.
 */
using BRANODEX.Domain;
using BRANODEX.Services;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;

namespace UserInterface.ViewModels
{
	public class OnderdelenRollenOverzichtViewModel : AutorisatieViewModelBase
	{
		private List<Autorisatie> autorisaties;
		public List<Autorisatie> Autorisaties { 
			get =>  this.autorisaties;
			set
			{
				this.autorisaties = value;
				this.RaisePropertyChanged("Autorisaties");
			}
		}

		public OnderdelenRollenOverzichtViewModel()
		{
			this.WindowTitle = "Onderdelen-rollen";
			this.WindowSubTitle = "Overzicht";
			this.IsReadOnly = true;
		}

        protected override void LoadData()
        {
			// Sorting by Rol.Naam and Object.Naam happens in the database query, so it does not
			// depend on the loads that follow.
			this.Autorisaties = this.DbContext.Autorisaties
				.Where(AuthorizationService.IsActieveAutorisatieFilter)
				.OrderBy(a => a.Rol.Naam)
				.ThenBy(a => a.Object.Naam)
				.ToList();
			this.DbContext.Rollen.Load();
			this.DbContext.Autorisatieobjecten
				.Where(AuthorizationService.IsActiefAutorisatieobjectFilter)
				.Load();

			base.LoadData();
		}
    }
}
