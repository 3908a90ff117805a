/*
 * Builds invoice lines (Factuurregel) for the Factuur passed to the constructor, with one override
 * per kind of line. Each public method first calls CreateFactuurregel, which rounds the amounts,
 * links the given Facturatie records to the new line and adds it to the Entities context. The
 * method then fills in the fields specific to its kind of line and asks RekeningService for the
 * revenue account and the VAT account. The lookup used depends on the kind of line: a Werkcode,
 * Werkcodegroep, Artikel or Abonnementsartikel lookup, or the BTW code alone.
 */
using System;
using System.Collections.Generic;
using BRANODEX.Facturatie.Domain;

namespace PM_Facturatie.BusinessLogic
{
    public class FactuurregelFactory : FactuurregelFactoryBase
    {
        /// <summary>
        /// Both arguments go straight to the base class, which exposes them here as Factuur and
        /// DbContext.
        /// </summary>
        public FactuurregelFactory(Factuur factuur, Entities dbContext) : base(factuur, dbContext)
        {
        }

        /// <summary>
        /// Line with only the shared fields. Its revenue account comes from the BTW code alone,
        /// with no Werkcode or group step.
        /// </summary>
        public override void CreateUrenregel1(List<Facturatie> facturaties, Relatie relatie, string groep, string omschrijving,
            decimal aantal, string eenheid, decimal eenheidsprijs, decimal bedrag, BtwCodePlusPercentage btwCodePlusPercentage, int volgnummer)
        {
            Factuurregel factuurregel = CreateFactuurregel(facturaties, false, relatie, groep, omschrijving, aantal,
                eenheid, eenheidsprijs, bedrag, btwCodePlusPercentage, volgnummer);
            // Both account lookups read BtwCode from the line just built rather than from a
            // parameter, so they must run after CreateFactuurregel.
            factuurregel.Omzetrekening = RekeningService.GetOmzetrekening(factuurregel.BtwCode);
            factuurregel.BtwRekening = RekeningService.GetBtwRekening(factuurregel.BtwCode);
        }

        /// <summary>
        /// Same as CreateUrenregel1, plus the person's name stored on the line.
        /// </summary>
        public override void CreateUrenregel2(List<Facturatie> facturaties, Relatie relatie, string groep, string persoon,
            string omschrijving, decimal aantal, string eenheid, decimal eenheidsprijs, decimal bedrag, BtwCodePlusPercentage btwCodePlusPercentage, int volgnummer)
        {
            Factuurregel factuurregel = CreateFactuurregel(facturaties, false, relatie, groep, omschrijving, aantal,
                eenheid, eenheidsprijs, bedrag, btwCodePlusPercentage, volgnummer);
            factuurregel.Persoon = persoon;
            factuurregel.Omzetrekening = RekeningService.GetOmzetrekening(factuurregel.BtwCode);
            factuurregel.BtwRekening = RekeningService.GetBtwRekening(factuurregel.BtwCode);
        }

        /// <summary>
        /// Detail line for one Facturatie, carrying its own date, person and explanation.
        /// </summary>
        public override void CreateUrenregel3(Facturatie facturatie, Relatie relatie, string groep, DateTime datum, string persoon,
            Werkcode werkcode, string omschrijving, string toelichting, decimal aantal, string eenheid, decimal eenheidsprijs,
            decimal bedrag, BtwCodePlusPercentage btwCodePlusPercentage, int volgnummer)
        {
            // The single Facturatie is wrapped in a list for the shared builder. A null Facturatie
            // becomes a null list, so no record gets linked to the line.
            List<Facturatie> facturaties = facturatie == null ? null : new List<Facturatie> { facturatie };
            Factuurregel factuurregel = CreateFactuurregel(facturaties, false, relatie, groep, omschrijving, aantal,
                eenheid, eenheidsprijs, bedrag, btwCodePlusPercentage, volgnummer);
            factuurregel.Datum = datum;
            factuurregel.Persoon = persoon;
            factuurregel.Toelichting = toelichting;
            // BtwType comes from the invoice's customer (Factuur.Relatie.Klant), not from the
            // relatie argument, so the invoice's Relatie and Klant must be set. Here the werkcode
            // only steers the account choice; its ID is not stored on the line.
            factuurregel.Omzetrekening = RekeningService.GetOmzetrekening(Factuur.Relatie.Klant.BtwType, werkcode, factuurregel.BtwCode);
            factuurregel.BtwRekening = RekeningService.GetBtwRekening(factuurregel.BtwCode);
        }

        public override void CreateUrenregel4(List<Facturatie> facturaties, Relatie relatie, string groep, Werkcode werkcode,
            string omschrijving, decimal aantal, string eenheid, decimal eenheidsprijs, decimal bedrag, BtwCodePlusPercentage btwCodePlusPercentage, int volgnummer)
        {
            Factuurregel factuurregel = CreateFactuurregel(facturaties, false, relatie, groep, omschrijving, aantal,
                eenheid, eenheidsprijs, bedrag, btwCodePlusPercentage, volgnummer);
            // werkcode must not be null here because its ID is read. The account lookup on the
            // next line would tolerate null, but this line would not.
            factuurregel.Werkcode = werkcode.ID;
            factuurregel.Omzetrekening = RekeningService.GetOmzetrekening(Factuur.Relatie.Klant.BtwType, werkcode, factuurregel.BtwCode);
            factuurregel.BtwRekening = RekeningService.GetBtwRekening(factuurregel.BtwCode);
        }

        /// <summary>
        /// Same as CreateUrenregel1, plus the function name stored on the line.
        /// </summary>
        public override void CreateUrenregel5(List<Facturatie> facturaties, Relatie relatie, string groep, string functie,
            string omschrijving, decimal aantal, string eenheid, decimal eenheidsprijs, decimal bedrag, BtwCodePlusPercentage btwCodePlusPercentage, int volgnummer)
        {
            Factuurregel factuurregel = CreateFactuurregel(facturaties, false, relatie, groep, omschrijving, aantal,
                eenheid, eenheidsprijs, bedrag, btwCodePlusPercentage, volgnummer);
            factuurregel.Functie = functie;
            factuurregel.Omzetrekening = RekeningService.GetOmzetrekening(factuurregel.BtwCode);
            factuurregel.BtwRekening = RekeningService.GetBtwRekening(factuurregel.BtwCode);
        }

        public override void CreateUrenregel6(List<Facturatie> facturaties, Relatie relatie, string groep,
            Werkcodegroep werkcodegroep, string omschrijving, decimal aantal, string eenheid, decimal eenheidsprijs,
            decimal bedrag, BtwCodePlusPercentage btwCodePlusPercentage, int volgnummer)
        {
            Factuurregel factuurregel = CreateFactuurregel(facturaties, false, relatie, groep, omschrijving, aantal,
                eenheid, eenheidsprijs, bedrag, btwCodePlusPercentage, volgnummer);
            // Starts the account lookup at the Werkcodegroep and skips the per-Werkcode setting.
            factuurregel.Omzetrekening = RekeningService.GetOmzetrekening(Factuur.Relatie.Klant.BtwType, werkcodegroep, factuurregel.BtwCode);
            factuurregel.BtwRekening = RekeningService.GetBtwRekening(factuurregel.BtwCode);
        }

        public override void CreateArtikelregel(List<Facturatie> facturaties, Relatie relatie, string groep, Artikel artikel,
            string omschrijving, string toelichting, decimal aantal, string eenheid, decimal eenheidsprijs, decimal bedrag, BtwCodePlusPercentage btwCodePlusPercentage, int volgnummer)
        {
            // isArtikel is true, which marks the line as an item line rather than an hours line.
            Factuurregel factuurregel = CreateFactuurregel(facturaties, true, relatie, groep, omschrijving, aantal,
                eenheid, eenheidsprijs, bedrag, btwCodePlusPercentage, volgnummer);
            factuurregel.Toelichting = toelichting;
            factuurregel.Omzetrekening = RekeningService.GetOmzetrekening(Factuur.Relatie.Klant.BtwType, artikel, factuurregel.BtwCode);
            factuurregel.BtwRekening = RekeningService.GetBtwRekening(factuurregel.BtwCode);
        }

        public override void CreateArtikelregel3(Facturatie facturatie, Relatie relatie, string groep, DateTime datum, string persoon,
            Artikel artikel, string omschrijving, string toelichting, decimal aantal, string eenheid, decimal eenheidsprijs,
            decimal bedrag, BtwCodePlusPercentage btwCodePlusPercentage, int volgnummer)
        {
            // A null Facturatie leads to no linking, exactly as in CreateUrenregel3.
            List<Facturatie> facturaties = facturatie == null ? null : new List<Facturatie> { facturatie };
            Factuurregel factuurregel = CreateFactuurregel(facturaties, true, relatie, groep, omschrijving, aantal,
                eenheid, eenheidsprijs, bedrag, btwCodePlusPercentage, volgnummer);
            factuurregel.Datum = datum;
            factuurregel.Persoon = persoon;
            factuurregel.Toelichting = toelichting;
            factuurregel.Omzetrekening = RekeningService.GetOmzetrekening(Factuur.Relatie.Klant.BtwType, artikel, factuurregel.BtwCode);
            factuurregel.BtwRekening = RekeningService.GetBtwRekening(factuurregel.BtwCode);
        }

        /// <summary>
        /// Subscription item line: no Facturatie is linked and no unit is set.
        /// </summary>
        public override void CreateArtikelregel3(Relatie relatie, string groep, Abonnementsartikel artikel, string omschrijving, string toelichting,
            decimal aantal, decimal eenheidsprijs, decimal bedrag, BtwCodePlusPercentage btwCodePlusPercentage, int volgnummer)
        {
            Factuurregel factuurregel = CreateFactuurregel(null, true, relatie, groep, omschrijving, aantal,
                null, eenheidsprijs, bedrag, btwCodePlusPercentage, volgnummer);
            // The shared builder never sets Datum, so it is cleared explicitly here.
            factuurregel.Datum = null;
            factuurregel.Toelichting = toelichting;
            // AbonnementFactuurtype.Value throws InvalidOperationException when the invoice has no
            // subscription type, so a type is required for both subscription overloads. The type
            // selects which of the item's accounts is used.
            factuurregel.Omzetrekening = RekeningService.GetOmzetrekening(Factuur.Relatie.Klant.BtwType, artikel,
                Factuur.AbonnementFactuurtype.Value, factuurregel.BtwCode);
            factuurregel.BtwRekening = RekeningService.GetBtwRekening(factuurregel.BtwCode);
        }

        /// <summary>
        /// Like the subscription overload of CreateArtikelregel3, except that Datum is left as the
        /// builder created it.
        /// </summary>
        public override void CreateArtikelregel4(Relatie relatie, string groep, Abonnementsartikel artikel,
            string omschrijving, string toelichting, decimal aantal, decimal eenheidsprijs, decimal bedrag, BtwCodePlusPercentage btwCodePlusPercentage,
            int volgnummer)
        {
            Factuurregel factuurregel = CreateFactuurregel(null, true, relatie, groep, omschrijving, aantal,
                null, eenheidsprijs, bedrag, btwCodePlusPercentage, volgnummer);
            factuurregel.Toelichting = toelichting;
            factuurregel.Omzetrekening = RekeningService.GetOmzetrekening(Factuur.Relatie.Klant.BtwType, artikel,
                Factuur.AbonnementFactuurtype.Value, factuurregel.BtwCode);
            factuurregel.BtwRekening = RekeningService.GetBtwRekening(factuurregel.BtwCode);
        }

        /// <summary>
        /// Shared builder behind every public method. It returns the line so that callers can add
        /// their own fields and accounts.
        /// </summary>
        private Factuurregel CreateFactuurregel(List<Facturatie> facturaties, bool isArtikel, Relatie relatie, string groep, string omschrijving,
            decimal aantal, string eenheid, decimal eenheidsprijs, decimal bedrag, BtwCodePlusPercentage btwCodePlusPercentage, int volgnummer)
        {
            // Amounts are rounded to two decimals, with a midpoint moving away from zero: 2.345
            // becomes 2.35 and -2.345 becomes -2.35. Bedrag is rounded as given and is not
            // recomputed from Aantal times Eenheidsprijs. Relatie stores only the name, which is
            // null when no relatie is passed.
            Factuurregel factuurregel = new Factuurregel
            {
                Factuur = Factuur,
                IsArtikel = isArtikel,

                Subrelatie = relatie,
                Relatie = relatie?.Naam,
                Groep = groep,
                Omschrijving = omschrijving,
                Aantal = Math.Round(aantal, 2, MidpointRounding.AwayFromZero),
                Eenheid = eenheid,
                Eenheidsprijs = Math.Round(eenheidsprijs, 2, MidpointRounding.AwayFromZero),
                Bedrag = Math.Round(bedrag, 2, MidpointRounding.AwayFromZero),
                BtwCodePlusPercentage = btwCodePlusPercentage,
                Volgnummer = volgnummer
            };
            // Every Facturatie in the list points to the new line, replacing any earlier link. A
            // null or empty list links nothing.
            facturaties?.ForEach(facturatie => facturatie.Factuurregel = factuurregel);
            // The line is only added to the context here; it is written when the context is saved.
            DbContext.Factuurregels.Add(factuurregel);
            return factuurregel;
        }
    }
}
