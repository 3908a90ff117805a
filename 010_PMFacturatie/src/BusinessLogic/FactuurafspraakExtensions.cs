/*
 * Copies an invoicing agreement into a new Factuurafspraak object, optionally with its rule lines.
 * Kopieer copies the header fields, setting each navigation property together with its key so the
 * copy points to the same related entities; the ID is not set. KopieerRegels adds a fresh copy of
 * each source rule to the target through CopyTo, and KopieerInclusiefRegels runs both in that
 * order.
 */
using BRANODEX.Facturatie.Domain;
using System;

namespace PM_Facturatie.BusinessLogic
{
    internal static class FactuurafspraakExtensions
    {
        public static Factuurafspraak Kopieer(this Factuurafspraak bronFactuurafspraak)
        {
            if (bronFactuurafspraak == null)
                throw new ArgumentNullException("bronFactuurafspraak");

            // Related entities are shared, not duplicated: Relatie, Contactpersoon and the others
            // refer to the same objects as in the source.
            var doelFactuurafspraak = new Factuurafspraak()
            {
                Relatie = bronFactuurafspraak.Relatie,
                RelatieID = bronFactuurafspraak.RelatieID,

                Contactpersoon = bronFactuurafspraak.Contactpersoon,
                ContactpersoonID = bronFactuurafspraak.ContactpersoonID,

                Personeelslid = bronFactuurafspraak.Personeelslid,
                PersoneelslidID = bronFactuurafspraak.PersoneelslidID,

                Jaarcode = bronFactuurafspraak.Jaarcode,

                ProjectID = bronFactuurafspraak.ProjectID,
                Naam = bronFactuurafspraak.Naam,
                Omschrijving = bronFactuurafspraak.Omschrijving,

                Startdatum = bronFactuurafspraak.Startdatum,
                Einddatum = bronFactuurafspraak.Einddatum,

                PeriodeEenheid = bronFactuurafspraak.PeriodeEenheid,
                PeriodeEenheidID = bronFactuurafspraak.PeriodeEenheidID,
                PeriodeAantalEenheden = bronFactuurafspraak.PeriodeAantalEenheden,

                AfgesprokenBedrag = bronFactuurafspraak.AfgesprokenBedrag,
                MaxAantalUren = bronFactuurafspraak.MaxAantalUren,

                FactuurOmschrijving = bronFactuurafspraak.FactuurOmschrijving,

                Entiteit = bronFactuurafspraak.Entiteit,
                EntiteitID = bronFactuurafspraak.EntiteitID,

                Afdeling = bronFactuurafspraak.Afdeling,
                AfdelingID = bronFactuurafspraak.AfdelingID,

                FactuurNaarRelatie = bronFactuurafspraak.FactuurNaarRelatie,
                FactuurNaarRelatieID = bronFactuurafspraak.FactuurNaarRelatieID,

                Afspraaktype = bronFactuurafspraak.Afspraaktype,
                AfspraaktypeID = bronFactuurafspraak.AfspraaktypeID,

                Abonnement_IsPeriodeJaarafronding = bronFactuurafspraak.Abonnement_IsPeriodeJaarafronding,

                IndexatieStartdatum = bronFactuurafspraak.IndexatieStartdatum,
            };

            return doelFactuurafspraak;
        }

        public static void KopieerRegels(this Factuurafspraak bronFactuurafspraak, Factuurafspraak doelFactuurafspraak)
        {
            if (bronFactuurafspraak == null)
                throw new ArgumentNullException("bronFactuurafspraak");

            if (doelFactuurafspraak == null)
                throw new ArgumentNullException("doelFactuurafspraak");

            // Each rule becomes a new object on the target; the source rules stay with their
            // agreement, and rules the target already has are kept.
            foreach (var afspraakregel in bronFactuurafspraak.Afspraakregels)
                afspraakregel.CopyTo(doelFactuurafspraak);
        }

        public static Factuurafspraak KopieerInclusiefRegels(this Factuurafspraak bronFactuurafspraak)
        {
            if (bronFactuurafspraak == null)
                throw new ArgumentNullException("bronFactuurafspraak");

            // The header copy must exist first because the rules are added to its Afspraakregels.
            var doelFactuurafspraak = bronFactuurafspraak.Kopieer();
            bronFactuurafspraak.KopieerRegels(doelFactuurafspraak);

            return doelFactuurafspraak;
        }
    }
}
