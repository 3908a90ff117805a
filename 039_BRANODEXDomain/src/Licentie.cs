/*
 * Describes a loaded license and derives its status from the current date: a ten-day grace window
 * after Einddatum, a validity flag, a warning flag and a user message. The derived properties read
 * DateTime.Today on each call, while the constructor builds LicentieSummary once from the same
 * values, so the summary reflects the day the object was created.
 */
using System;
using System.Linq;
using System.Text;

namespace BRANODEX.Domain
{
    public class Licentie
    {
        /// <summary>
        /// Aantal dagen dat de gebruiker nog heeft om te kunnen verlengen.
        /// </summary>
        private const int AantalDagenOmTeVerlengen = 10;

        public LicentieID LicentieID { get; private set; }
        public bool HasLicentie { get; private set; }
        public DateTime? Einddatum { get; private set; }
        public int AantalLicenties { get; private set; }
        public int AantalWerkplekken { get; private set; }

        // Afgeleiden:
        public DateTime? UitersteVerlengdatum
        {
            get
            {
                // No Einddatum gives null; otherwise Einddatum plus ten days, so an end on day 0
                // gives a last renewal day of day 10.
                return Einddatum.HasValue 
                    ? Einddatum.Value.AddDays(AantalDagenOmTeVerlengen) 
                    : new DateTime?();
            }
        }

        public bool IsValid
        {
            get
            {
                if (!HasLicentie) return false;

                var today = DateTime.Today;
                var verlengdatum = this.UitersteVerlengdatum;
                if (verlengdatum == null) return false;

                // Valid up to and including the last renewal day, so it stays true through the ten
                // grace days after Einddatum.
                return today <= verlengdatum;
            }
        }

        public bool HasWarning
        {
            get
            {
                if (!HasLicentie) return false;

                var today = DateTime.Today;
                // A null Einddatum makes this comparison false, so the result is false; the
                // warning holds only strictly after Einddatum and no later than
                // UitersteVerlengdatum.
                if (today > this.Einddatum)
                {
                    today = DateTime.Today;
                    var verlengdatum = this.UitersteVerlengdatum;

                    if (verlengdatum != null)
                    {
                        return today <= verlengdatum;
                    }
                }

                return false;
            }
        }

        public string InformationMessage
        {
            get
            {
                // Geen licentie
                if (!HasLicentie) return "Geen licentie gevonden.";

                var today = DateTime.Today;
                if (today > Einddatum)
                {
                    var sb = new StringBuilder();
                    sb.Append("Uw licentie is verlopen. ");
                    today = DateTime.Today;

                    // Once today is past the grace window this block is skipped, and only the
                    // expiry and renewal instructions follow.
                    if (today <= UitersteVerlengdatum)
                    {
                        // Whole days left, truncated: with UitersteVerlengdatum on day 10 and
                        // today on day 6 this gives 4, and on day 10 itself it gives 0, which
                        // picks the last-day text.
                        var aantalDagenNogOmTeVerlengen = (int)((UitersteVerlengdatum.Value - DateTime.Today).TotalDays);

                        switch (aantalDagenNogOmTeVerlengen)
                        {                            
                            case 0: sb.AppendLine("Dit is de laatste dag om te kunnen verlengen."); break;
                            case 1: sb.AppendLine("U heeft nog 1 dag om te verlengen."); break;
                            default: sb.AppendLine(string.Format("U heeft nog {0} dagen om te verlengen.", aantalDagenNogOmTeVerlengen)); break;
                        }
                    }

                    sb.AppendLine("U of uw systeembeheerder dient een licentie update uit te voeren via BRANODEX-UpdateManager.");
                    sb.Append("Neem eventueel contact op met de afdeling Helpdesk via helpdesk@vendor.example");
                    return sb.ToString();
                }

                // Null while the license has not expired or Einddatum is null, which makes
                // HasInformationMessage false.
                return null;
            }
        }

        public bool HasInformationMessage
        {
            get
            {
                // Builds the whole message again on each read just to test whether it is empty.
                return !string.IsNullOrEmpty(InformationMessage);
            }
        }

        public string LicentieSummary { get; private set; }

        private Licentie() { }

        public Licentie(LicentieID licentieID, bool hasLicentie, DateTime? einddatum, int aantalLicenties, int aantalWerkplekken)
        {
            LicentieID = licentieID;
            HasLicentie = hasLicentie;
            Einddatum = einddatum;
            AantalLicenties = aantalLicenties;
            AantalWerkplekken = aantalWerkplekken;

            // All properties are assigned before this point because HasInformationMessage and
            // InformationMessage read them.
            var sb = new StringBuilder(string.Format("Licentie {0}", LicentieID));
            sb.Append(Environment.NewLine);

            if (HasLicentie)
            {
                sb.Append(string.Format("Aantal licenties: {0}{1}", AantalLicenties, Environment.NewLine));
                sb.Append(string.Format("Aantal werkplekken: {0}{1}", AantalWerkplekken, Environment.NewLine));
                sb.Append(string.Format("Licentie is geldig t/m {0}.{1}", Einddatum.Value.ToString("d"), Environment.NewLine));
            }

            if (HasInformationMessage)
            {
                sb.Append(InformationMessage);
            }

            // Trim drops the trailing line break that is left when no message follows.
            LicentieSummary = sb.ToString().Trim();
        }
    }
}
