using System.Collections.Generic;
using System.Data;
using System.Reflection;
using System.Runtime.Serialization;
using BRANODEX.Domain;
using UserInterface.ViewModels;
using Xunit;

namespace BRANODEX.Tests.Record
{
    // The sheet is read through the ACE OLE DB provider and the rows go into EF on SQL Server, neither of which can
    // be had, nor the rights its constructor reads: what runs here is how a row of the sheet becomes addresses and a contact.
    public class KlantBatchInvoerTests
    {
        [Fact]
        public void ARowOfTheSheetGivesAddressesWithPostcodePostbusAndCountryAndADefaultContact()
        {
            var sheet = new DataTable();
            foreach (var column in new[] { "Vestiging - Straat", "Vestiging - Huisnr", "Vestiging - Postcode", "Post - Straat", "Post - Land", "Factuur - Land",
                                           "Achternaam", "Geslacht", "Nederlands BSN-nummer", "Persoon - Email" })
                sheet.Columns.Add(column);
            var row = sheet.Rows.Add("Kerkstraat", "12", "1234ab ", "postbus 88", "België", "België", "Jansen", "Vrouw", "nee", "j@acme.nl");
            var batch = (KlantBatchInvoerViewModel)FormatterServices.GetUninitializedObject(typeof(KlantBatchInvoerViewModel));
            batch.Landen = new List<Land> { new Land { ID = 206, Naam = "Nederland" }, new Land { ID = 21, Naam = "België" } };
            batch.Aanheffen = new List<Aanhef>();
            object Call(string method, params object[] args) =>
                typeof(KlantBatchInvoerViewModel).GetMethod(method, BindingFlags.NonPublic | BindingFlags.Instance).Invoke(batch, args);

            var vestiging = (Adres)Call("GetAdresFromDataRow", row, "Vestiging");
            var post = (Adres)Call("GetAdresFromDataRow", row, "Post");
            var contact = (RelatieContactpersoon)Call("GetContactpersoonFromDataRow", row);

            Assert.Equal(("Kerkstraat", "12", "1234 AB", "Nederland", false), (vestiging.Straat, vestiging.Huisnummer, vestiging.Postcode, vestiging.Land.Naam, vestiging.IsPostbus));
            Assert.Equal(("Postbus", "België", true), (post.Straat, post.Land.Naam, post.IsPostbus));
            Assert.Null(Call("GetAdresFromDataRow", row, "Factuur"));
            Assert.Equal(("Jansen", true, 19, false), (contact.Persoon.Achternaam, contact.Persoon.IsVrouw, contact.Persoon.AanhefID, contact.Persoon.IsBsnMaskEnabled));
            Assert.Equal(("j@acme.nl", true), (contact.Email, contact.IsDefault));
        }
    }
}
