using BRANODEX.Configuration;

namespace BRANODEX.CompositeControls
{
   /// <summary>
   /// Asks for the folder of the digital dossier; saving writes the server settings and the
   /// Systeem table of the database.
   /// </summary>
   public class SelectDigitaalDossierPath : SelectPathWindow
   {
      public SelectDigitaalDossierPath()
         : base("Digitaal dossier", "De map van het digitaal dossier is niet ingesteld of bestaat niet. Selecteer de map van het digitaal dossier.", ConfigService.Current.DigitaalDossier)
      {
      }

      protected override void Save(string pad)
      {
         ConfigService.Current.DigitaalDossier = pad;
      }
   }
}
