using System.ComponentModel;
using System.IO;
using System.Windows;
using System.Windows.Input;

namespace BRANODEX.CompositeControls
{
   /// <summary>
   /// Asks for one folder of the configuration. OK checks the folder (Check) and, when it is
   /// accepted, stores it (Save) and closes with DialogResult true; a refused folder shows why.
   /// </summary>
   public abstract partial class SelectPathWindow : Window, INotifyPropertyChanged
   {
      private string _pad;

      protected SelectPathWindow(string titel, string omschrijving, string pad)
      {
         // Set before the bindings of InitializeComponent read them.
         Titel = titel;
         Omschrijving = omschrijving;
         _pad = pad;
         InitializeComponent();
         BrowseCommand = new RelayCommand(_ => Browse());
         ConfirmCommand = new RelayCommand(_ => Confirm(), _ => !string.IsNullOrWhiteSpace(Pad));
      }

      public event PropertyChangedEventHandler PropertyChanged;

      public string Titel { get; }

      public string Omschrijving { get; }

      public string Pad
      {
         get { return _pad; }
         set
         {
            _pad = value;
            PropertyChanged?.Invoke(this, new PropertyChangedEventArgs("Pad"));
         }
      }

      public ICommand BrowseCommand { get; }

      public ICommand ConfirmCommand { get; }

      private void Browse()
      {
         if (CompositeControls.Show.Dialog.SelectMapDialog(Pad, this) == MessageBoxResult.OK)
            Pad = CompositeControls.Show.Dialog.Folder;
      }

      private void Confirm()
      {
         string pad = Pad.Trim();
         string error = Directory.Exists(pad) ? Check(pad) : "De map '" + pad + "' bestaat niet.";
         if (error != null)
         {
            CompositeControls.Show.Dialog.Error(error, this);
            return;
         }

         Save(pad);
         DialogResult = true;
      }

      /// <summary>
      /// The reason an existing folder can't be used, or null when it can.
      /// </summary>
      protected virtual string Check(string pad)
      {
         return null;
      }

      protected abstract void Save(string pad);
   }
}
