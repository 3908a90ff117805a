using System.IO;
using BRANODEX.SBR.Manager.Domain.SBRServices;
using BRANODEX.SBRManager.ViewModels;
using Xunit;

namespace BRANODEX.Tests.Sbr
{
    public class SbrManagerTests
    {
        /// <summary>
        /// The command line with which the VAT and credit modules start a new submission in the SBR Manager.
        /// </summary>
        [Fact]
        public void NewSubmissionIsReadFromTheCommandLine()
        {
            string export = Path.GetTempFileName(), mapping = Path.GetTempFileName();
            File.WriteAllText(export, "<xbrl/>");
            File.WriteAllText(mapping, "<Map><Element AccountCode=\"Goodwill\" Concept=\"bd-i:Goodwill\" /></Map>");
            string klantData = "KvKBedrijf=8765 4321|OmzetbelastingNummerBedrijf=NL00 1B01|NaamBedrijf=Klant BV|Verslagjaar=2024|Tijdvak=2|Aangifteperiode=1|";

            NieuweAanleveringArgumenten argumenten = NieuweAanleveringArgumenten.Lees(new[] { "-m", mapping, "-t", "bd-ob.xsd", "-p", klantData, "-x", export, "-b", "OBAangifte" });
            File.Delete(export);
            File.Delete(mapping);

            Assert.Equal(("87654321", "<xbrl/>", "bd-ob.xsd", BerichtSoort.OBAangifte), (argumenten.KlantNummer, argumenten.Document, argumenten.TaxonomyIdentifier, argumenten.SoortBericht));
            Assert.Equal("<Map><Element AccountCode=\"Goodwill\" Concept=\"bd-i:Goodwill\" /></Map>", argumenten.Mapping);
            XBRLParameters xbrl = argumenten.XbrlParameters;
            Assert.Equal(("NL001B01", 2024, 2, 1, "nl"), (xbrl.Omzetbelastingnummerbedrijf, xbrl.Verslagjaar, xbrl.Tijdvak, xbrl.Aangifteperiode, xbrl.Taal));
        }

        [Fact]
        public void UnknownMessageTypeIsSentAsAll()
        {
            NieuweAanleveringArgumenten argumenten = NieuweAanleveringArgumenten.Lees(new[] { "-b", "ING_kred", "-p", "" });

            Assert.Equal((BerichtSoort.Alle, "ING_kred"), (argumenten.SoortBericht, argumenten.OriginalBerichtsoort));
            Assert.Null(argumenten.KlantNummer);
        }
    }
}
