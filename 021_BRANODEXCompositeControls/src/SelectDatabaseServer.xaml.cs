using System.Collections.Generic;
using System.ComponentModel;
using System.Windows;
using System.Windows.Input;

namespace BRANODEX.CompositeControls
{
   /// <summary>
   /// Lists the SQL Server instances on the network; OK returns the chosen one in CurrentSqlServer.
   /// </summary>
   public partial class SelectDatabaseServer : Window, INotifyPropertyChanged
   {
      private List<SQLServer> _servers;

      public SelectDatabaseServer()
      {
         InitializeComponent();
         ConfirmCommand = new RelayCommand(_ => DialogResult = true, _ => CurrentSqlServer != null);

         // The network search takes a few seconds, so it starts once the window shows.
         ContentRendered += (sender, e) =>
         {
            Mouse.OverrideCursor = Cursors.Wait;
            Servers = SQLServerHelper.GetServers();
            Mouse.OverrideCursor = null;
         };
      }

      public event PropertyChangedEventHandler PropertyChanged;

      public List<SQLServer> Servers
      {
         get { return _servers; }
         private set
         {
            _servers = value;
            PropertyChanged?.Invoke(this, new PropertyChangedEventArgs("Servers"));
         }
      }

      public SQLServer CurrentSqlServer { get; set; }

      public ICommand ConfirmCommand { get; }

      private void OnListMouseDoubleClick(object sender, MouseButtonEventArgs e)
      {
         if (ConfirmCommand.CanExecute(null))
            ConfirmCommand.Execute(null);
      }
   }
}
