using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Runtime.Serialization;
using BRANODEX.Domain;
using ClosedXML.Excel;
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

        [Fact]
        public void ADateCellThatHoldsNoDateGivesNoDate()
        {
            var sheet = new DataTable();
            sheet.Columns.Add("Datum oprichting");
            var row = sheet.Rows.Add("onbekend");
            var batch = (KlantBatchInvoerViewModel)FormatterServices.GetUninitializedObject(typeof(KlantBatchInvoerViewModel));

            Assert.Null(typeof(KlantBatchInvoerViewModel).GetMethod("GetDateFromDataRow", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(batch, new object[] { row, "Datum oprichting" }));
        }

        [Fact]
        public void TheEmptySheetTheProgramShipsIsFilledInAndItsColumnsAreTheOnesTheImportReads()
        {
            string file = Path.Combine(Path.GetTempPath(), "PM-Record-Import" + Guid.NewGuid().ToString("N") + ".xlsx");
            try
            {
                // The sheet the import selects; each cell under the header gets its column's name.
                using (Stream resource = typeof(KlantBatchInvoerViewModel).Assembly.GetManifestResourceStream("UserInterface.Resources.PM-Record-Import.xlsx"))
                using (var workbook = new XLWorkbook(resource))
                {
                    IXLWorksheet sheet = workbook.Worksheet("PM-Record NAW-import");
                    Assert.Single(sheet.RowsUsed());
                    foreach (IXLCell header in sheet.Row(1).CellsUsed())
                        sheet.Cell(2, header.Address.ColumnNumber).Value = header.GetString();
                    workbook.SaveAs(file);
                }
                // Read back as the import's OLE DB reader gives it: the header names the columns, the cells come as text.
                var table = new DataTable();
                using (var workbook = new XLWorkbook(file))
                {
                    IXLRow[] rows = workbook.Worksheet("PM-Record NAW-import").RowsUsed().ToArray();
                    foreach (IXLCell header in rows[0].CellsUsed())
                        table.Columns.Add(header.GetString());
                    table.Rows.Add(rows[1].Cells(1, table.Columns.Count).Select(cell => (object)cell.GetString()).ToArray());
                }
                var batch = (KlantBatchInvoerViewModel)FormatterServices.GetUninitializedObject(typeof(KlantBatchInvoerViewModel));
                batch.Landen = new List<Land> { new Land { ID = 206, Naam = "Nederland" } };
                batch.Aanheffen = new List<Aanhef>();
                object Call(string method, params object[] args) =>
                    typeof(KlantBatchInvoerViewModel).GetMethod(method, BindingFlags.NonPublic | BindingFlags.Instance).Invoke(batch, args);
                DataRow row = table.Rows[0];

                Assert.Equal("Klantnaam", Call("GetTextFromDataRow", row, "Klantnaam"));
                foreach (string prefix in new[] { "Vestiging", "Post", "Factuur", "Statutair" })
                {
                    var adres = (Adres)Call("GetAdresFromDataRow", row, prefix);
                    Assert.Equal(new[] { "Straat", "Huisnr", "Huisnr toevoeging", "Postcode", "Plaats" }.Select(veld => prefix + " - " + veld),
                        new[] { adres.Straat, adres.Huisnummer, adres.Huisnummertoevoeging, adres.Postcode, adres.Plaats });
                }
                var contact = (RelatieContactpersoon)Call("GetContactpersoonFromDataRow", row);
                Persoon persoon = contact.Persoon;
                Assert.Equal(new[] { "Achternaam", "Geboortenaam", "Roepnaam", "Voorletters", "Tussenvoegsels", "Titel(s) voor", "Titel(s) achter", "Geboorteplaats", "Persoon - Email", "Mobiel" },
                    new[] { persoon.Achternaam, persoon.Geboortenaam, persoon.Roepnaam, persoon.Voorletters, persoon.Tussenvoegsels, persoon.Voorvoegsels, persoon.Achtervoegsels, persoon.Geboorteplaats, contact.Email, contact.Mobiel });
            }
            finally
            {
                File.Delete(file);
            }
        }
    }
}
