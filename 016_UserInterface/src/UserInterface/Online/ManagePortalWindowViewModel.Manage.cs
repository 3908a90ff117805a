using BRANODEX.Domain;
using UserInterface.MVVM;
using UserInterface.Online.Crm;

namespace UserInterface.Online
{
	public partial class ManagePortalWindowViewModel
	{
		/// <summary>
		/// Opens the link between the entity's relations and the accounts of its BRANODEX CRM.
		/// </summary>
		private void ManageAccounts(Entiteit entiteit)
		{
			Navigate(new ManageAccountsWindowViewModel(entiteit));
		}

		/// <summary>
		/// Opens the link between the persons and the persons of the selected entity's BRANODEX
		/// CRM.
		/// </summary>
		private void ManagePersons()
		{
			Navigate(new ManagePersonsWindowViewModel(SelectedEntiteit));
		}
	}
}
