/*
 * Creates specification lines for an invoice by overriding four of the base factory's variants:
 * CreateUrenregel3, CreateUrenregel4, CreateArtikelregel, and the Facturatie overload of
 * CreateArtikelregel3. Each override calls CreateFactuurregel, which builds the line for the
 * factory's invoice, rounds the numbers and adds it to the context. The override then sets its
 * extra fields on the returned object. The other base variants stay no-ops here. No save is done
 * in this class.
 */
using System;
using System.Collections.Generic;
using BRANODEX.Facturatie.Domain;

namespace PM_Facturatie.BusinessLogic
{
    public sealed class FactuurspecificatieregelFactory : FactuurregelFactoryBase
    {
        public FactuurspecificatieregelFactory(Factuur factuur, Entities dbContext) : base(factuur, dbContext)
        {
        }

        public override void CreateUrenregel3(Facturatie facturatie, Relatie relatie, string groep, DateTime datum, string persoon, Werkcode werkcode, string omschrijving, string toelichting, decimal aantal, string eenheid, decimal eenheidsprijs, decimal bedrag, BtwCodePlusPercentage btwCodePlusPercentage, int volgnummer)
        {
            // A single facturatie is wrapped in a one-item list, and null stays null. isArtikel
            // false marks an hours line. Datum, Persoon and Toelichting are set after the line is
            // already added to the context.
            var factuurspecificatieregel = CreateFactuurregel(facturatie == null ? null : new List<Facturatie> { facturatie }, false, relatie, groep, omschrijving, aantal, eenheid, eenheidsprijs, bedrag, btwCodePlusPercentage, volgnummer);
            factuurspecificatieregel.Datum = datum;
            factuurspecificatieregel.Persoon = persoon;
            factuurspecificatieregel.Toelichting = toelichting;
        }

        public override void CreateUrenregel4(List<Facturatie> facturaties, Relatie relatie, string groep, Werkcode werkcode, string omschrijving, decimal aantal, string eenheid, decimal eenheidsprijs, decimal bedrag, BtwCodePlusPercentage btwCodePlusPercentage, int volgnummer)
        {
            var factuurspecificatieregel = CreateFactuurregel(facturaties, false, relatie, groep, omschrijving, aantal, eenheid, eenheidsprijs, bedrag, btwCodePlusPercentage, volgnummer);
            // werkcode must not be null. The line has already been added to the context before
            // this dereference runs.
            factuurspecificatieregel.Werkcode = werkcode.ID;
        }

        public override void CreateArtikelregel(List<Facturatie> facturaties, Relatie relatie, string groep, Artikel artikel, string omschrijving, string toelichting, decimal aantal, string eenheid, decimal eenheidsprijs, decimal bedrag, BtwCodePlusPercentage btwCodePlusPercentage, int volgnummer)
        {
            // isArtikel true marks an article line. Only Toelichting is set on top of the shared
            // fields.
            var factuurspecificatieregel = CreateFactuurregel(facturaties, true, relatie, groep, omschrijving, aantal, eenheid, eenheidsprijs, bedrag, btwCodePlusPercentage, volgnummer);
            factuurspecificatieregel.Toelichting = toelichting;
        }

        public override void CreateArtikelregel3(Facturatie facturatie, Relatie relatie, string groep, DateTime datum, string persoon, Artikel artikel, string omschrijving, string toelichting, decimal aantal, string eenheid, decimal eenheidsprijs, decimal bedrag, BtwCodePlusPercentage btwCodePlusPercentage, int volgnummer)
        {
            var factuurspecificatieregel = CreateFactuurregel(facturatie == null ? null : new List<Facturatie> { facturatie }, true, relatie, groep, omschrijving, aantal, eenheid, eenheidsprijs, bedrag, btwCodePlusPercentage, volgnummer);
            factuurspecificatieregel.Datum = datum;
            factuurspecificatieregel.Persoon = persoon;
            factuurspecificatieregel.Toelichting = toelichting;
        }

        private Factuurspecificatieregel CreateFactuurregel(List<Facturatie> facturaties, bool isArtikel, Relatie relatie, string groep, string omschrijving, decimal aantal, string eenheid, decimal eenheidsprijs, decimal bedrag, BtwCodePlusPercentage btwCodePlusPercentage, int volgnummer)
        {
            // Relatie is stored twice: the entity as Subrelatie and a copy of its name as Relatie,
            // which is null when relatie is null. Aantal, Eenheidsprijs and Bedrag are each
            // rounded on their own; for example, aantal 2.345 becomes 2.35. Bedrag is not
            // recomputed from aantal × eenheidsprijs.
            var factuurspecificatieregel = new Factuurspecificatieregel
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
            // Adding only registers the line with the context. It is written when the caller
            // saves.
            DbContext.Factuurspecificatieregels.Add(factuurspecificatieregel);

            return factuurspecificatieregel;
        }
    }
}
