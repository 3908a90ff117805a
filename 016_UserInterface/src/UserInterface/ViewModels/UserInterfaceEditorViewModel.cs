/*
 * Editor dialog for the user interface definition: the portal dashboards, the taskbar and the
 * relation card. OnLoaded loads the definition through UserInterfaceService, or starts a new one,
 * and wraps each dashboard in a DashboardEditorViewModel. It subscribes to their PropertyChanged
 * and to the Portaal's PropertyChanged. Those handlers, together with create and delete, set the
 * shared isDirty flag, which is the only condition for confirming. Confirm removes portal
 * dashboards without items from the definition and saves it through the service.
 */
using BusinessLogic;
using BRANODEX;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Linq;
using System.Windows.Input;
using UserInterface;
using UserInterface.MVVM;
using UserInterface.Resources;

namespace UserInterface.ViewModels
{
	public class UserInterfaceEditorViewModel : DialogViewModel
	{
		#region Private fields

		/// <summary>
		/// Only ever set to true in this class, so after the first change the dialog stays
		/// confirmable.
		/// </summary>
		private bool isDirty;
		private UserInterfaceDefinition userInterfaceDefinition;
		private ObservableCollection<DashboardEditorViewModel> portaalDashboardEditorViewModels;
		private DashboardEditorViewModel taakbalkViewModel;
		private DashboardEditorViewModel relatiekaartViewModel;

		#endregion Private fields

		#region Public properties

		public UserInterfaceDefinition UserInterfaceDefinition
		{
			get { return userInterfaceDefinition; }
			set
			{
				userInterfaceDefinition = value;
				RaisePropertyChanged();
			}
		}

		public ObservableCollection<DashboardEditorViewModel> PortaalDashboardEditorViewModels
		{
			get { return portaalDashboardEditorViewModels; }
			set
			{
				portaalDashboardEditorViewModels = value;
				RaisePropertyChanged();
			}
		}

		public DashboardEditorViewModel TaakbalkViewModel
		{
			get { return taakbalkViewModel; }
			set
			{
				taakbalkViewModel = value;
				RaisePropertyChanged();
			}
		}

		public DashboardEditorViewModel RelatiekaartViewModel
		{
			get { return relatiekaartViewModel; }
			set
			{
				relatiekaartViewModel = value;
				RaisePropertyChanged();
			}
		}
		#endregion Public properties

		#region Commands

		public ICommand CreatePortaalDashboardCommand { get; private set; }
		public ICommand DeletePortaalDashboardCommand { get; private set; }

		#endregion Commands

		#region Constructor

		public UserInterfaceEditorViewModel() : base()
		{
			WindowTitle = "User Interface";
		}

		#endregion Constructor

		#region Create commands

		protected override void CreateCommands()
		{
			CreatePortaalDashboardCommand = new RelayCommand(param => CreatePortaalDashboard());
			DeletePortaalDashboardCommand = new RelayCommand(param => DeletePortaalDashboard(param as DashboardEditorViewModel));
		}

		#endregion Create commands

		#region Load

		protected override void OnLoaded()
		{
			var service = new UserInterfaceService();
			UserInterfaceDefinition = service.LoadUserInterface();

			// When the service returns null, editing starts from a new definition instead.
			if (UserInterfaceDefinition == null)
			{
				UserInterfaceDefinition = new UserInterfaceDefinition();
			}

			// Take care of the Portaal property changed
			UserInterfaceDefinition.Portaal.PropertyChanged += OnPortaalPropertyChanged;

			// Take care of the portaal dashboard editors
			PortaalDashboardEditorViewModels = new ObservableCollection<DashboardEditorViewModel>(UserInterfaceDefinition
				.Portaal
				.Dashboards
				.Select(d => new DashboardEditorViewModel(parentViewModel: this)
				{
					IsActive = true,
					Dashboard = d
				}));

			// Every portal editor is watched, but only its IsDirty changes mark this dialog dirty.
			foreach (var dashboardEditorViewModel in PortaalDashboardEditorViewModels)
			{
				dashboardEditorViewModel.PropertyChanged += OnDashboardEditorViewModelPropertyChanged;
			}

			//Take care of the Taakbalk dashboard editor
			TaakbalkViewModel = new DashboardEditorViewModel(parentViewModel: this)
			{
				IsActive = true				
			};
			// The taskbar and the relation card each have one dashboard that is edited in place;
			// they are not part of the portal collection and can't be deleted here.
			TaakbalkViewModel.Dashboard = UserInterfaceDefinition.Taakbalk;				
			TaakbalkViewModel.PropertyChanged += OnDashboardEditorViewModelPropertyChanged;

			 //Take care of the Relatiekaartdashboard editor
			 RelatiekaartViewModel = new DashboardEditorViewModel(parentViewModel: this)
			{
				IsActive = true				
			};
			RelatiekaartViewModel.Dashboard = UserInterfaceDefinition.Relatiekaart;				
			RelatiekaartViewModel.PropertyChanged += OnDashboardEditorViewModelPropertyChanged;
		}

		#endregion Load

		#region Methods

		private void CreatePortaalDashboard()
		{
			// A new dashboard goes into the model and the editor collection together, so both
			// lists stay in step.
			var dashboard = Dashboard.CreateDashboard();
			UserInterfaceDefinition.Portaal.Dashboards.Add(dashboard);

			var dashboardEditorViewModel = new DashboardEditorViewModel(parentViewModel: this)
			{
				IsActive = true,
				Dashboard = dashboard,
			};

			dashboardEditorViewModel.PropertyChanged += OnDashboardEditorViewModelPropertyChanged;
			PortaalDashboardEditorViewModels.Add(dashboardEditorViewModel);

			isDirty = true;
		}

		private void DeletePortaalDashboard(DashboardEditorViewModel dashboardEditorViewModel)
		{
			if (dashboardEditorViewModel == null)
			{
				return;
			}

			// Any answer other than true keeps the dashboard.
			var result = WindowService.Current.ShowConfirmationDialog(string.Format(Teksten.DeleteConfirmation, "het dashboard"));
			if (result != true)
			{
				return;
			}

			// The dashboard is removed from the model first, then the editor is unsubscribed so
			// the discarded editor can no longer mark this dialog dirty.
			UserInterfaceDefinition.Portaal.Dashboards.Remove(dashboardEditorViewModel.Dashboard);
			
			dashboardEditorViewModel.PropertyChanged -= OnDashboardEditorViewModelPropertyChanged;
			PortaalDashboardEditorViewModels.Remove(dashboardEditorViewModel);

			isDirty = true;
		}

		/// <summary>
		/// Any Portaal property change counts as an edit, whatever the property is.
		/// </summary>
		private void OnPortaalPropertyChanged(object sender, PropertyChangedEventArgs e)
		{
			isDirty = true;
		}

		private void OnDashboardEditorViewModelPropertyChanged(object sender, PropertyChangedEventArgs e)
		{
			// The pattern match type-checks the sender, and events from any other sender are
			// ignored.
			if (!(sender is DashboardEditorViewModel dashboardEditorViewModel))
			{
				return;
			}

			if (e.PropertyName == nameof(DashboardEditorViewModel.IsDirty))
			{
				isDirty = true;
			}
		}
		#endregion Methods

		#region Confirm

		/// <summary>
		/// Confirming is possible only after a change, so an unchanged definition is not saved
		/// again.
		/// </summary>
		protected override bool CanConfirm()
		{
			return isDirty;
		}

		protected override void Confirm()
		{
			// Remove any empty dashboards
			var emptyPortaalDashboards = PortaalDashboardEditorViewModels.Where(d => !d.Dashboard.Items.Any()).ToList();
			foreach (var emptyPortaalDashboard in emptyPortaalDashboards)
			{
				emptyPortaalDashboard.PropertyChanged += OnDashboardEditorViewModelPropertyChanged;
				UserInterfaceDefinition.Portaal.Dashboards.Remove(emptyPortaalDashboard.Dashboard);
			}

			// The definition is saved before the base confirmation runs.
			var service = new UserInterfaceService();
			service.SaveUserInterface(UserInterfaceDefinition);

			base.Confirm();
		}

		#endregion Confirm
	}
}
