using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.IO;
using System.Linq;
using System.Windows;
using System.Windows.Input;
using BRANODEX.Configuration;

namespace BRANODEX.CompositeControls
{
   /// <summary>
   /// Shows and edits the folders of the configuration (ConfigService). Validate fills Errors with
   /// each folder that is empty or does not exist; OK saves the changed folders only when there
   /// are none.
   /// </summary>
   public partial class PathSettings : Window, INotifyPropertyChanged
   {
      private List<string> _errors;

      public PathSettings(Window owner)
      {
         // Read without exceptions, so a setting that can't be read shows as an empty folder.
         var config = ConfigService.Current;
         bool raise = config.RaiseException;
         config.RaiseException = false;
         Paden = new List<PathSetting>
         {
            new PathSetting("Serverinstellingen", config.ServerPath, pad => { config.ServerPath = pad; config.Reload(); }),
            new PathSetting("Licentie", config.LicensePath, pad => config.LicensePath = pad),
            new PathSetting("Programma's", config.ProgPath, pad => config.ProgPath = pad),
            new PathSetting("Classic", config.ClassicPath, pad => config.ClassicPath = pad),
            new PathSetting("Logging", config.LogPath, pad => config.LogPath = pad),
            new PathSetting("Data", config.DataPath, pad => config.DataPath = pad),
            new PathSetting("Digitaal dossier", config.DigitaalDossier, pad => config.DigitaalDossier = pad),
         };
         config.RaiseException = raise;

         BrowseCommand = new RelayCommand(item => Browse((PathSetting)item));
         ConfirmCommand = new RelayCommand(_ => Confirm());
         InitializeComponent();
         if (owner != null)
            Owner = owner;
      }

      public event PropertyChangedEventHandler PropertyChanged;

      public List<PathSetting> Paden { get; }

      public List<string> Errors
      {
         get { return _errors; }
         private set
         {
            _errors = value;
            PropertyChanged?.Invoke(this, new PropertyChangedEventArgs("Errors"));
         }
      }

      public ICommand BrowseCommand { get; }

      public ICommand ConfirmCommand { get; }

      public void Validate()
      {
         Errors = Paden.Select(item =>
               string.IsNullOrWhiteSpace(item.Pad) ? item.Naam + ": er is geen map opgegeven."
               : !Directory.Exists(item.Pad) ? item.Naam + ": de map '" + item.Pad + "' bestaat niet."
               : null)
            .Where(error => error != null)
            .ToList();
      }

      private void Browse(PathSetting item)
      {
         if (CompositeControls.Show.Dialog.SelectMapDialog(item.Pad, this) == MessageBoxResult.OK)
            item.Pad = CompositeControls.Show.Dialog.Folder;
      }

      private void Confirm()
      {
         Validate();
         if (Errors.Count > 0)
            return;

         // In the order of the list, so the server folder is set before the digital dossier is
         // written to the server settings.
         foreach (var item in Paden.Where(item => item.IsChanged))
            item.Save();
         DialogResult = true;
      }

      /// <summary>
      /// One folder of the configuration and how it is stored.
      /// </summary>
      public class PathSetting : ObservableObject
      {
         private readonly string _origineel;
         private readonly Action<string> _save;
         private string _pad;

         public PathSetting(string naam, string pad, Action<string> save)
         {
            Naam = naam;
            _pad = _origineel = pad;
            _save = save;
         }

         public string Naam { get; }

         public string Pad
         {
            get { return _pad; }
            set { SetProperty(ref _pad, value); }
         }

         public bool IsChanged => !string.Equals(_origineel, _pad);

         public void Save()
         {
            _save(_pad.Trim());
         }
      }
   }
}
