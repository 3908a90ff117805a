namespace UserInterface.MVVM
{
    /// <summary>
    /// A panel of the portal on a dashboard, such as the birthdays or the leave of the staff.
    /// </summary>
    public class DashboardPanel : DashboardItem
    {
        private DashboardPanelID id;
        private int height = 200;

        public DashboardPanelID ID
        {
            get { return id; }
            set { SetProperty(ref id, value); }
        }

        public int Height
        {
            get { return height; }
            set { SetProperty(ref height, value); }
        }

        public static DashboardPanel CreatePanel(DashboardPanelID id)
        {
            var panel = new DashboardPanel { ID = id };
            panel.Initialize();
            return panel;
        }
    }

    public enum DashboardPanelID
    {
        VerjaardagenRelaties,
        VerjaardagenPersoneel,
        VerlofPersoneel
    }
}
