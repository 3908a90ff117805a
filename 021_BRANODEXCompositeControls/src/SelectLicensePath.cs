using System.IO;
using BRANODEX.Configuration;

namespace BRANODEX.CompositeControls
{
   /// <summary>
   /// Asks for the folder that holds the licence file, when ConfigService.LicenseFile is not found.
   /// </summary>
   public class SelectLicensePath : SelectPathWindow
   {
      private const string LicenseFileName = "BRANODEX-License.xml";

      public SelectLicensePath()
         : base("Licentie", "Het licentiebestand " + LicenseFileName + " is niet gevonden. Selecteer de map waarin het licentiebestand staat.", ConfigService.Current.LicensePath)
      {
      }

      protected override string Check(string pad)
      {
         if (!System.IO.File.Exists(Path.Combine(pad, LicenseFileName)))
            return "In de map '" + pad + "' staat geen licentiebestand " + LicenseFileName + ".";
         return null;
      }

      protected override void Save(string pad)
      {
         ConfigService.Current.LicensePath = pad;
      }
   }
}
