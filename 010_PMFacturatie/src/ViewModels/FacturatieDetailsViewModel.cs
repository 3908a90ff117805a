/*
 * Shows one Facturatie of a Dagregistratie in a dialog, with the other (concept) invoices of the
 * same registration beside it. The constructor takes the caller's Entities context, loads missing
 * Factuur references through it, and sets the window title and subtitle from the registration. One
 * command fills Eenheidsprijs from a chosen Tariefcode rate and another from an Artikelprijs; each
 * goes through a nested dialog that writes back only on confirmation. A third command opens the
 * registration in an external executable found under ConfigService's program path.
 */
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.IO;
using System.Text;
using System.Windows;
using System.Windows.Input;
using BRANODEX;
using PM_Facturatie.MVVM;
using BRANODEX.Configuration;
using BRANODEX.Facturatie.Domain;
using System.Diagnostics;

namespace PM_Facturatie.ViewModels
{
   public class FacturatieDetailsViewModel : DialogViewModel
   {
      /// <summary>
      /// Context handed in by the caller, so the Factuur references loaded here attach to the same
      /// context as the Facturatie that is passed in.
      /// </summary>
      private Entities parentDbContext;
      private bool isFacturatieEditable;
      private Facturatie facturatie;
      private Dagregistratie dagregistratie;
      private List<Facturatie> facturaties;
      private bool isTimeButtonVisible;

      public bool IsFacturatieEditable
      {
         get { return isFacturatieEditable; }
         set
         {
            isFacturatieEditable = value;
            RaisePropertyChanged("IsFacturatieEditable");
         }
      }

      
      /// <summary>
      /// Always false, regardless of IsFacturatieEditable.
      /// </summary>
      public bool IsAantalAfgeboektEditable
      {
         get { return false; }
      }

      public Facturatie Facturatie
      {
         get { return facturatie; }
         set
         {
            facturatie = value;
            RaisePropertyChanged("Facturatie");
         } 
      }

      public Dagregistratie Dagregistratie
      {
         get { return dagregistratie; }
         set
         {
            dagregistratie = value;
            // Requires a non-null value with a Relatie. A missing Entiteit falls back to the text
            // "Entiteit onbekend" instead of throwing.
            WindowTitle = dagregistratie.Relatie.ToString();
            WindowSubTitle = dagregistratie.Entiteit != null ? dagregistratie.Entiteit.ToString() : "Entiteit onbekend";
            RaisePropertyChanged("Dagregistratie");
         }
      }

      public List<Facturatie> Facturaties
      {
         get { return facturaties; }
         set
         {
            facturaties = value;
            RaisePropertyChanged("Facturaties");
         }
      }

      public string FacturatiesTitle
      {
         get { return "Andere (concept-)facturen"; }
      }

      public ICommand SelectWerkcodeTariefCommand { get; private set; }
      public ICommand SelectArtikelEenheidsprijsCommand { get; private set; }
      public ICommand TimeModuleCommand { get; private set; }

      public bool IsTimeButtonVisible
      {
         get { return this.isTimeButtonVisible; }
         set
         {
            this.isTimeButtonVisible = value;
            RaisePropertyChanged("IsTimeButtonVisible");
         }
      }
      public FacturatieDetailsViewModel(Entities parentDbContext, Facturatie facturatie, bool isEditable, bool isTimeButtonVisible)
      {
         IsOkCancel = false;
         InitialWidth = 980;
         InitialHeight = 600;
         Image = "pack://application:,,,/PM.Images;component/Dark/Grondslag48.png";

         this.parentDbContext = parentDbContext;
         // Fields are set directly, so no change notifications fire for these during construction.
         this.isFacturatieEditable = isEditable;
         this.isTimeButtonVisible = isTimeButtonVisible;
         Facturatie = facturatie;
         // With a null Facturatie the dialog stays empty: Dagregistratie and Facturaties remain
         // null.
         if (Facturatie == null)
            return;
         
         Dagregistratie = Facturatie.Dagregistratie;
         if (Dagregistratie.Facturaties != null)
         {
            // Each Factuur reference that is not yet loaded is fetched explicitly through Entity
            // Framework, one load per facturatie, before OverigeFacturaties is exposed.
            foreach (var item in Dagregistratie.Facturaties)
            {
               if (!this.parentDbContext.Entry(item).Reference(f => f.Factuur).IsLoaded)
               {
                  this.parentDbContext.Entry(item).Reference(f => f.Factuur).Load();
               }
            }
         }

         Facturaties = Facturatie.OverigeFacturaties;
      }

      protected override void CreateCommands()
      {
         SelectWerkcodeTariefCommand = new RelayCommand(param => this.SelectWerkcodeTarief());
         SelectArtikelEenheidsprijsCommand = new RelayCommand(param => this.SelectArtikelEenheidsprijs());
         this.TimeModuleCommand = new RelayCommand(param => this.SelectRegistratieRegelInTimeModule());
      }
      private void SelectRegistratieRegelInTimeModule()
      {
         var message = "";
         // Warns the user that changes made in the other program don't show up here until they
         // refresh themselves, since the process is only started and never waited for.
         message = "Let op: de applicatie opent het venster Dagregistraties van de module Time, waarin u de gegevens van deze registratie evt. kunt wijzigen (mits u geautoriseerd bent)." + Environment.NewLine + Environment.NewLine + 
                        "U dient daarna echter zélf de door u opgeroepen registraties in de Facturatiemodule te verversen!";
         new Miscelaneous().msgBoxInfo(message, MessageBoxButton.OK, null);

         string arguments = CreateArguments();
         string path = Path.Combine(ConfigService.Current.ProgPath, "FenriRaUren.exe");
         // A missing executable ends with a message dialog instead of an exception from
         // Process.Start.
         if (!File.Exists(path))
         {
            message = string.Format("Time module niet gevonden:\r\n{0}", path);
            WindowService.Current.ShowMessageDialog(message);
            return;
         }

         // Launches through the shell with a normal, visible window.
         ProcessStartInfo procStartInfo = new ProcessStartInfo(path, arguments)
         {
            WindowStyle = ProcessWindowStyle.Normal,
            CreateNoWindow = false,
            UseShellExecute = true,
         };

         Process proc = new Process
         {
            StartInfo = procStartInfo,
            EnableRaisingEvents = true
         };

         proc.Start();
      }
      /// <summary>
      /// Virtual, so a derived view model can supply other command-line arguments.
      /// </summary>
      protected virtual string CreateArguments()
      {
         var arguments = new StringBuilder("");

         // For a Dagregistratie with ID 42 this yields "-i 42 -f frmDagRegistratie"; Trim drops
         // the trailing space left by the last Append.
         arguments.Append(string.Format("-i {0} ", dagregistratie.ID));
         arguments.Append(string.Format("-f {0} ", "frmDagRegistratie"));
         return arguments.ToString().Trim();
      }

      private void SelectWerkcodeTarief()
      {
         var dialogViewModel = new TariefcodeSelectViewModel();
         dialogViewModel.DialogConfirmed += (sender, e) =>
         {
            // Without a current hourly rate, Eenheidsprijs is left unchanged. CurrentTariefcode
            // itself is expected to be set, since that dialog's CanConfirm requires a selection.
            dialogViewModel = sender as TariefcodeSelectViewModel;
            if (dialogViewModel.CurrentTariefcode.CurrentUurtarief.HasValue)
               Facturatie.Eenheidsprijs = dialogViewModel.CurrentTariefcode.CurrentUurtarief.Value;
         };

         WindowService.Current.ShowDialog(dialogViewModel);
      }

      private void SelectArtikelEenheidsprijs()
      {
         // ArtikelID.Value throws when the registration has no article, so this command needs a
         // registration that has an ArtikelID.
         var dialogViewModel = new ArtikelprijsSelectViewModel(facturatie.Dagregistratie.ArtikelID.Value);
         dialogViewModel.DialogConfirmed += (sender, e) =>
         {
            dialogViewModel = sender as ArtikelprijsSelectViewModel;
            // The chosen price overwrites Eenheidsprijs unconditionally on confirmation.
            Facturatie.Eenheidsprijs = dialogViewModel.CurrentArtikelprijs.Eenheidsprijs;
         };

         WindowService.Current.ShowDialog(dialogViewModel);
      }
   }
}
