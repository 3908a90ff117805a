/*
 * Read-only overview that pairs each role with the staff members holding it, sorted by role name
 * and then by the person's full name. Rollen and personnel are loaded into the same context, so EF
 * fills in each PersoneelslidRol's Rol and Personeelslid links.
 */
using BusinessLogic;
using BRANODEX.Domain;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;

namespace UserInterface.ViewModels
{
	public class RollenGebruikersOverzichtViewModel : AutorisatieViewModelBase
	{
		private List<PersoneelslidRol> personeelRollen;
		public List<PersoneelslidRol> PersoneelRollen
		{
			get => this.personeelRollen;
			set
			{
				this.personeelRollen = value;
				this.RaisePropertyChanged("PersoneelRollen");
			}
		}

		public RollenGebruikersOverzichtViewModel()
		{
			this.WindowTitle = "Rollen-gebruikers";
			this.WindowSubTitle = "Overzicht";
			this.IsReadOnly = true;
		}

		protected override void LoadData()
		{
			this.DbContext.Rollen.Load();
			this.PersoneelRollen = this.DbContext.PersoneelRollen.ToList();

			var personeelService = new PersoneelService(this.DbContext);
			// Fills in Personeelslid on the rows already read. Rows whose person is not among the
			// loaded personnel stay null and are dropped by the filter below.
			personeelService.GetPersoneel(true).Load();
			this.PersoneelRollen = this.PersoneelRollen
				.Where(p => p.Personeelslid != null)
				.OrderBy(p => p.Rol.Naam)
				.ThenBy(p => p.Personeelslid.VolledigeNaam)
				.ToList();

			base.LoadData();
		}
	}
}
