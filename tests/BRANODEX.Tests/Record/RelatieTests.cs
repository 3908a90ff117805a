using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using BRANODEX.Domain;
using BRANODEX.Tests.BaseLayer;
using BusinessLogic;
using UserInterface.ViewModels;
using Xunit;

namespace BRANODEX.Tests.Record
{
    [Collection("ConfigService")]
    public class RelatieTests
    {
        private static Relatie Nieuw(RelatieType type, string zoekcode, bool vervallen = false)
        {
            var relatie = RelatieService.CreateRelatie(type);
            relatie.Zoekcode = zoekcode;
            if (relatie.Klant != null) relatie.Klant.IsVervallen = vervallen;
            if (relatie.Leverancier != null) relatie.Leverancier.IsVervallen = vervallen;
            if (relatie.IsProspect || relatie.IsOverige) relatie.IsOverigeVervallen = vervallen;
            return relatie;
        }

        [Fact]
        public void TheRelationListsSelectByRoleAndActiveState()
        {
            var relaties = new[]
            {
                Nieuw(RelatieType.Klant, "K1"), Nieuw(RelatieType.Klant, "K2", vervallen: true),
                Nieuw(RelatieType.Leverancier, "L1"), Nieuw(RelatieType.Prospect, "P1"), Nieuw(RelatieType.OverigeRelatie, "O1")
            }.AsQueryable();
            string[] Select(RelatieType type, bool? actief) => relaties.Where(RelatieService.CreateRelatieTypeFilter(type, actief)).Select(r => r.Zoekcode).ToArray();

            Assert.Equal(new[] { "K1" }, Select(RelatieType.Klant, true));
            Assert.Equal(new[] { "K2" }, Select(RelatieType.Klant, false));
            Assert.Equal(new[] { "K1", "K2" }, Select(RelatieType.Iedere, null));
            Assert.Equal(new[] { "L1" }, Select(RelatieType.Leverancier, true));
            Assert.Equal(new[] { "O1" }, Select(RelatieType.OverigeRelatie, true));
            Assert.Null(RelatieService.CreateRelatieTypeFilter(RelatieType.Overig));
            Assert.Throws<NotSupportedException>(() => RelatieService.CreateRelatie(RelatieType.Kvk));
        }

        [Fact]
        public void TheIncompleteDataListOfSuppliersChecksAllFieldsOfARelationWithoutAClientRecord()
        {
            var volledig = Nieuw(RelatieType.Leverancier, "L1");
            (volledig.Email, volledig.Internetadres, volledig.Telefoonnummer, volledig.Faxnummer, volledig.Entiteit) = ("l@acme.nl", "acme.nl", "0101234567", "0101234568", new Entiteit());
            var adres = new Adres { Straat = "Kerkstraat", Huisnummer = "12", Plaats = "Delft" };
            foreach (var type in new[] { AdresType.Vestiging, AdresType.Post, AdresType.Factuur, AdresType.Statutair })
                volledig.RelatieAdressen.Add(new RelatieAdres { AdresType = type, Adres = adres });
            var leveranciers = new RelatieOnvolledigeGegevensViewModel(RelatieType.Leverancier);
            typeof(RelatieOnvolledigeGegevensViewModel).GetField("relaties", BindingFlags.NonPublic | BindingFlags.Instance)
                .SetValue(leveranciers, new List<Relatie> { volledig, Nieuw(RelatieType.Leverancier, "L2") });

            leveranciers.CurrentVeld = leveranciers.Velden.Single(v => v.ID == RelatieOnvolledigeGegevensViewModel.VeldID.AlleVelden);

            Assert.Equal(new[] { "L2" }, leveranciers.FilteredRelaties.Select(r => r.Zoekcode));
        }

        [Fact]
        public void TheRelationCardTakesTypeAndStateFromTheFirstRoleFound()
        {
            var leverancier = Nieuw(RelatieType.Leverancier, "L1", vervallen: true);
            leverancier.CreateAdviseur();
            var prospect = Nieuw(RelatieType.Prospect, "P1");
            prospect.IsOverigeVervallen = true;

            RelatieService.GetRelatieTypeAndStatus(leverancier, out var type1, out var actief1);
            RelatieService.GetRelatieTypeAndStatus(prospect, out var type2, out var actief2);

            Assert.Equal((RelatieType.Leverancier, false), (type1, actief1));
            Assert.Equal((RelatieType.Prospect, false), (type2, actief2));
        }

        [Fact]
        public void TheCardKeepsTheRecentRelationsInTheUserSettings()
        {
            using (new ConfigSandbox())
            {
                UserSettingsService.Current.SaveRelatieIDsHistorie(new[] { new Relatie { ID = 7 }, null, new Relatie { ID = 3 } });

                Assert.Equal(new[] { 7, 0, 3 }, UserSettingsService.Current.GetRelatieIDsHistorie());
            }
        }
    }
}
