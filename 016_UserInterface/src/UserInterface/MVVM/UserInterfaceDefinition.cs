using System.Collections.ObjectModel;
using System.Xml.Serialization;
using BRANODEX;

namespace UserInterface.MVVM
{
    /// <summary>
    /// The layout the office chose for BRANODEX-Record, stored as XML by UserInterfaceService: the
    /// dashboards of the portal, the taskbar and the relation card.
    /// </summary>
    public class UserInterfaceDefinition
    {
        public Portaal Portaal { get; set; } = new Portaal();

        public Dashboard Taakbalk { get; set; } = Dashboard.CreateDashboard();

        public Dashboard Relatiekaart { get; set; } = Dashboard.CreateDashboard();
    }

    /// <summary>
    /// The portal's dashboards, one tab each.
    /// </summary>
    public class Portaal : ObservableObject
    {
        private ObservableCollection<Dashboard> dashboards = new ObservableCollection<Dashboard>();

        public ObservableCollection<Dashboard> Dashboards
        {
            get { return dashboards; }
            set { SetProperty(ref dashboards, value); }
        }
    }

    /// <summary>
    /// A grid of links and panels.
    /// </summary>
    public class Dashboard : ObservableObject
    {
        private string title;
        private int columnCount;
        private int rowCount;
        private ObservableCollection<DashboardItem> items = new ObservableCollection<DashboardItem>();

        public string Title
        {
            get { return title; }
            set { SetProperty(ref title, value); }
        }

        public int ColumnCount
        {
            get { return columnCount; }
            set { SetProperty(ref columnCount, value); }
        }

        public int RowCount
        {
            get { return rowCount; }
            set { SetProperty(ref rowCount, value); }
        }

        public ObservableCollection<DashboardItem> Items
        {
            get { return items; }
            set { SetProperty(ref items, value); }
        }

        public static Dashboard CreateDashboard()
        {
            return new Dashboard { Title = "Dashboard", ColumnCount = 4, RowCount = 3 };
        }
    }

    /// <summary>
    /// A link or panel on a dashboard. IsSelected is the editor's selection and is not stored.
    /// </summary>
    [XmlInclude(typeof(DashboardLink))]
    [XmlInclude(typeof(DashboardPanel))]
    public abstract class DashboardItem : ObservableObject
    {
        private int margin;
        private bool isSelected;

        public int Margin
        {
            get { return margin; }
            set { SetProperty(ref margin, value); }
        }

        [XmlIgnore]
        public bool IsSelected
        {
            get { return isSelected; }
            set { SetProperty(ref isSelected, value); }
        }

        /// <summary>
        /// Prepares what is not stored in the XML, after loading or creating the item.
        /// </summary>
        public virtual void Initialize()
        {
        }
    }
}
