using System;
using System.Collections.Generic;
using System.Linq;
using BRANODEX.Domain;

namespace BRANODEX.Services
{
    /// <summary>
    /// Numbering and period status for SBR specifications; every method changes the passed objects
    /// in place.
    /// </summary>
    public class SbrSpecificatieService
    {
        /// <summary>
        /// Herbereken de virtuele volgnummers binnen de SBR-specificaties
        /// </summary>
        /// <param name="sbrSpecificaties">
        /// De lijst met specificaties.
        /// </param>
        /// <param name="typeID">
        ///   Het te filteren type; wanneer deze parameter leeg gelaten wordt dan wordt niet op type gefilterd
        /// </param>
        /// <param name="contactpersoonFunctieID">
        ///   De te filteren contactpersoonFunctieID; wanneer deze parameter leeg gelaten wordt dan wordt niet op functie gefilterd
        /// </param>
        public static void HerberekenVirtueleVolgnummers(List<SbrSpecificatie> sbrSpecificaties, int? typeID = null, int? contactpersoonFunctieID = null)
        {
            // Numbering restarts per combination of type and relation; the optional filters only
            // narrow which items are renumbered, and all others keep their virtual number.
            foreach (var sbrSpecificatieGroep in sbrSpecificaties
                .Where(s =>
                    (typeID == null || s.TypeID == typeID) &&
                    (contactpersoonFunctieID == null || s.ContactpersoonFunctieID == contactpersoonFunctieID))
                .GroupBy(s => new { s.TypeID, s.RelatieID }))
            {
                var virtueelVolgnummer = 1;
                // Ties in Volgnummer keep their list order because OrderBy is stable. Example:
                // Volgnummer 5, 9, 20 become virtual 1, 2, 3.
                foreach (var sbrSpecificatie in sbrSpecificatieGroep.OrderBy(s => s.Volgnummer))
                {
                    sbrSpecificatie.VolgnummerVirtual = virtueelVolgnummer++;
                }
            }
        }

        /// <summary>
        /// Applies SetStatus to every item; the list must not be null.
        /// </summary>
        public static void SetStatussen(List<SbrSpecificatie> sbrSpecificaties, DateTime? startdatumPeriode, DateTime? einddatumPeriode)
        {
            sbrSpecificaties.ForEach(s => SetStatus(s, startdatumPeriode, einddatumPeriode));
        }

        /// <summary>
        /// Stelt de status van een SBR-specificatie in tov geselecteerde boekjaar
        /// </summary>
        /// <param name="sbrSpecificatie">De SBR-specificatie</param>
        /// <param name="startdatumPeriode">Begindatum van het geselecteerde jaar</param>
        /// <param name="einddatumPeriode">Einddatum van het geselecteerde jaar</param>
        public static void SetStatus(SbrSpecificatie sbrSpecificatie, DateTime? startdatumPeriode, DateTime? einddatumPeriode)
        {
            // Expired is checked first, so an item ending before the period is Expired even if its
            // start also lies after it. A missing date on either side never causes Expired.
            if (startdatumPeriode.HasValue && sbrSpecificatie.Einddatum.HasValue && sbrSpecificatie.Einddatum < startdatumPeriode)
            {
                sbrSpecificatie.Status = SbrSpecificatieStatus.Verlopen; // Verlopen
            }
            else if (einddatumPeriode.HasValue && sbrSpecificatie.Startdatum.HasValue && sbrSpecificatie.Startdatum > einddatumPeriode)
            {
                sbrSpecificatie.Status = SbrSpecificatieStatus.Toekomstig; // Toekomstig
            }
            else
            {
                sbrSpecificatie.Status = SbrSpecificatieStatus.Actief;
            }
        }

        /// <summary>
        /// Geeft de status van een SBR-specificatie terug tov geselecteerde boekjaar
        /// </summary>
        /// <param name="sbrSpecificatie">De SBR-specificatie</param>
        /// <param name="startdatumPeriode">Begindatum van het geselecteerde jaar</param>
        /// <param name="einddatumPeriode">Einddatum van het geselecteerde jaar</param>
        public static SbrSpecificatieStatus GetStatusForPeriod(SbrSpecificatie sbrSpecificatie, DateTime? startdatumPeriode, DateTime? einddatumPeriode)
        {
            // Same rules and order as SetStatus, but only returns the status and leaves the item
            // unchanged.
            if (startdatumPeriode.HasValue && sbrSpecificatie.Einddatum.HasValue && sbrSpecificatie.Einddatum < startdatumPeriode)
            {
                return SbrSpecificatieStatus.Verlopen; // Verlopen
            }

            if (einddatumPeriode.HasValue && sbrSpecificatie.Startdatum.HasValue && sbrSpecificatie.Startdatum > einddatumPeriode)
            {
                return SbrSpecificatieStatus.Toekomstig; // Toekomstig
            }

            return SbrSpecificatieStatus.Actief;
        }
    }
}
