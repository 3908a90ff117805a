/*
 * Read-only overview that pairs each staff member with each role they hold, sorted by the person's
 * full name and then by role name. Rollen and the personnel from PersoneelService are loaded into
 * the same context, so EF fills in the Rol and Personeelslid links on the PersoneelslidRol rows.
 */
using BusinessLogic;
using BRANODEX.Domain;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;

namespace UserInterface.ViewModels
{
	public class GebruikersRollenOverzichtViewModel : AutorisatieViewModelBase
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

		public GebruikersRollenOverzichtViewModel()
		{
			this.WindowTitle = "Gebruikers-rollen";
			this.WindowSubTitle = "Overzicht";
			this.IsReadOnly = true;
		}

		protected override void LoadData()
		{
			this.DbContext.Rollen.Load();
			this.PersoneelRollen = this.DbContext.PersoneelRollen.ToList();

			var personeelService = new PersoneelService(this.DbContext);
			// Loading personnel fills in Personeelslid. Rows whose person is not among the loaded
			// personnel keep a null Personeelslid and are filtered out next.
			personeelService.GetPersoneel(true).Load();
			this.PersoneelRollen = this.PersoneelRollen
				.Where(p => p.Personeelslid != null)
				.OrderBy(p => p.Personeelslid.VolledigeNaam)
				.ThenBy(p => p.Rol.Naam)
				.ToList();

			base.LoadData();
		}
	}
}
