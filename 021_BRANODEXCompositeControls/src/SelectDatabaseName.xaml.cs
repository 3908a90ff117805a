using System.Collections.Generic;
using System.ComponentModel;
using System.Windows;
using System.Windows.Input;

namespace BRANODEX.CompositeControls
{
   /// <summary>
   /// Lists the databases of a server (Windows login; port 0 is the standard port); OK returns the
   /// chosen one in CurrentDatabase.
   /// </summary>
   public partial class SelectDatabaseName : Window, INotifyPropertyChanged
   {
      private List<string> _databases;

      public SelectDatabaseName(string serverName, int port)
      {
         InitializeComponent();
         ConfirmCommand = new RelayCommand(_ => DialogResult = true, _ => CurrentDatabase != null);

         ContentRendered += (sender, e) =>
         {
            Mouse.OverrideCursor = Cursors.Wait;
            Databases = SQLServerHelper.GetDataBases(serverName, port);
            Mouse.OverrideCursor = null;
         };
      }

      public event PropertyChangedEventHandler PropertyChanged;

      public List<string> Databases
      {
         get { return _databases; }
         private set
         {
            _databases = value;
            PropertyChanged?.Invoke(this, new PropertyChangedEventArgs("Databases"));
         }
      }

      public string CurrentDatabase { get; set; }

      public ICommand ConfirmCommand { get; }

      private void OnListMouseDoubleClick(object sender, MouseButtonEventArgs e)
      {
         if (ConfirmCommand.CanExecute(null))
            ConfirmCommand.Execute(null);
      }
   }
}
