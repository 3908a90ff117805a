using System;
using System.Linq;
using System.Windows;
using BRANODEX.Connect.King.AppLogic;

namespace BRANODEX.Connect.King.UI
{
    /// <summary>
    /// The settings of the King DataDigger connector for one customer: the ODBC data source, its user and
    /// password, and which figures to read. They are stored as the connector reads them back.
    /// </summary>
    public partial class ConnectieParameters : Window
    {
        private readonly PMConnectApplicatieID _applicatieId;
        private readonly int _relatieId;
        private readonly int _medewerkerId;
        private readonly ConnectorParameters _parameters;

        public ConnectieParameters(PMConnectApplicatieID applicatieId, int relatieId, int medewerkerId)
        {
            InitializeComponent();
            _applicatieId = applicatieId;
            _relatieId = relatieId;
            _medewerkerId = medewerkerId;

            ApplicatieParametersService.Get(relatieId, medewerkerId, applicatieId, out ApplicatieParameters stored);
            _parameters = new ConnectorParameters().fromString(stored.Parameters ?? new ConnectorParameters().ToString());
            UserNameTextBox.Text = stored.Username;
            PasswordBox.Password = stored.Password ?? string.Empty;
            AllUsersCheckBox.IsChecked = stored.AllUsers;

            DsnComboBox.ItemsSource = KingConnector.getDataDiggerConnections();
            SoortCijfersComboBox.ItemsSource = Enum.GetNames(typeof(GebaseerdOp));
            if (string.IsNullOrEmpty(_parameters.SoortCijfers))
            {
                _parameters.SoortCijfers = GebaseerdOp.Definitief.ToString();
            }
            DataContext = _parameters;
        }

        private void Save_Click(object sender, RoutedEventArgs e)
        {
            var allUsers = AllUsersCheckBox.IsChecked == true;
            var appParameters = new ApplicatieParameters { AllUsers = allUsers, Parameters = _parameters.ToString() };
            ApplicatieParametersService.Save(appParameters, UserNameTextBox.Text, PasswordBox.Password, allUsers, _relatieId, _applicatieId, _medewerkerId);
            DialogResult = true;
        }

        private void Remove_Click(object sender, RoutedEventArgs e)
        {
            if (AllUsersCheckBox.IsChecked == true)
            {
                ApplicatieParametersService.RemoveAllUsersConnectorSettings(_relatieId, _applicatieId);
            }
            else
            {
                ApplicatieParametersService.RemoveUserConnectorSettings(_relatieId, _applicatieId, _medewerkerId);
            }
            DialogResult = true;
        }
    }
}
