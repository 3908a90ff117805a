using System.Windows;
using BRANODEX.Configuration;

namespace BRANODEX.CompositeControls
{
   /// <summary>
   /// Asks for the server folder that holds (or will hold) ServerInstellingen.xml.
   /// </summary>
   public class SelectServerInstellingenPath : SelectPathWindow
   {
      public SelectServerInstellingenPath(Window owner)
         : base("Serverinstellingen", "De serverinstellingen (ServerInstellingen.xml) zijn niet gevonden. Selecteer de map op de server waarin de serverinstellingen staan.", ConfigService.Current.ServerPath)
      {
         if (owner != null)
            Owner = owner;
      }

      protected override void Save(string pad)
      {
         ConfigService.Current.ServerPath = pad;
         // The server settings are cached from the old folder.
         ConfigService.Current.Reload();
      }
   }
}
