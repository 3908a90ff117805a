/*
 * Read-only overview of active authorisations per role, sorted by role name and then by object
 * name. Roles and active authorisation objects are loaded into the same context after the list is
 * read, so EF can fill in each authorisation's Rol and Object links for display.
 */
using BRANODEX.Domain;
using BRANODEX.Services;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;

namespace UserInterface.ViewModels
{
	public class RollenOnderdelenOverzichtViewModel : AutorisatieViewModelBase
	{
		private List<Autorisatie> autorisaties;
		public List<Autorisatie> Autorisaties
		{
			get => this.autorisaties;
			set
			{
				this.autorisaties = value;
				this.RaisePropertyChanged("Autorisaties");
			}
		}

		public RollenOnderdelenOverzichtViewModel ()
		{
			this.WindowTitle = "Rollen-onderdelen";
			this.WindowSubTitle = "Overzicht";
			this.IsReadOnly = true;
		}

        protected override void LoadData()
        {
			// The sorting runs in the database query and does not depend on the Rollen and
			// Autorisatieobjecten loads that follow.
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
