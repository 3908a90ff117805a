using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using BRANODEX.Domain;
using BusinessLogic;
using UserInterface.ViewModels;
using Xunit;

namespace BRANODEX.Tests.Record
{
    public class MailcodeExportTests
    {
        private static RelatieContactpersoon Contact(string naam, Relatie relatie, params Mailcode[] codes)
        {
            var contact = new RelatieContactpersoon { Persoon = new Persoon { VolledigeNaam = naam }, Relatie = relatie };
            foreach (var code in codes) contact.ContactpersoonMailcodes.Add(new ContactpersoonMailcode { Mailcode = code });
            return contact;
        }

        // The contacts come from SQL Server in LoadData: here they are put in the list that LoadData fills.
        [Fact]
        public void TheSelectionTakesContactsWithAllOrAnyCodeAndCountsWhatIsNoLongerActive()
        {
            Mailcode kerst = new Mailcode { Naam = "Kerst" }, nieuws = new Mailcode { Naam = "Nieuws" };
            var klant = RelatieService.CreateRelatie(RelatieType.Klant);
            var oudeKlant = RelatieService.CreateRelatie(RelatieType.Klant);
            oudeKlant.Klant.IsVervallen = true;
            var overleden = Contact("Bakker", klant, kerst, nieuws);
            overleden.Persoon.Overlijdensdatum = new DateTime(2020, 1, 1);
            var contacten = new List<RelatieContactpersoon>
            {
                Contact("Visser", klant, kerst), overleden, Contact("Jansen", oudeKlant, kerst, nieuws), Contact("Dekker", klant, nieuws)
            };
            var export = new MailcodeExportViewModel();
            typeof(MailcodeExportViewModel).GetField("relatieContactpersonen", BindingFlags.NonPublic | BindingFlags.Instance).SetValue(export, contacten);

            export.SelectedMailcodes = new List<Mailcode> { kerst, nieuws };
            var allebei = export.FilteredContactpersonen.Select(c => c.Persoon.VolledigeNaam).ToArray();
            export.IsRelatieVervallen = true;
            var metVervallen = export.FilteredContactpersonen.Select(c => c.Persoon.VolledigeNaam).ToArray();
            var bericht = export.UserMessage;
            export.IsDoorsnede = false;

            Assert.Equal(new[] { "Bakker" }, allebei);
            Assert.Equal(new[] { "Bakker", "Jansen" }, metVervallen);
            Assert.Equal("Uw mailcode selectie bevat 2 contactpersonen (1 vervallen relatie, 1 overleden persoon).", bericht);
            Assert.Equal(new[] { "Bakker", "Dekker", "Jansen", "Visser" }, export.FilteredContactpersonen.Select(c => c.Persoon.VolledigeNaam).ToArray());
            export.IsOverleden = false;
            Assert.DoesNotContain("Bakker", export.FilteredContactpersonen.Select(c => c.Persoon.VolledigeNaam));
        }
    }
}
