/*
 * Holds one process-wide license state that is built when the class is first used and is replaced
 * by Reload. The constructor reads the license through LicentieReader and records a not-found or
 * invalid-key failure instead of throwing. It then precomputes a Licentie for every LicentieID
 * value. Later lookups through GetLicentie rethrow a recorded failure as LicentieException.
 * CreateLicenseSummary renders the holder and the valid products as Dutch text.
 */
using System;
using System.Collections.Generic;
using System.Text;
using BRANODEX.Domain;
using System.Linq;

namespace BRANODEX.Services
{
    public class LicentieService
    {
        #region ---private fields---

        /// <summary>
        /// Replaced as a whole by Reload, so callers that read Current again see the newly read
        /// license.
        /// </summary>
        private static LicentieService current;
        private LicentieReader licentieReader;
        private readonly Dictionary<LicentieID, Licentie> licenties;
        private LicentieError? licentieErrorCode;
        private string licentieErrorMessage;

        #endregion

        #region -------------------------Constructors---------------------
        static LicentieService()
        {
            current = new LicentieService();
        }

        #endregion

        #region ---public properties---

        public static LicentieService Current
        {
            get { return current; }
        }

        public Licentiehouder Licentiehouder
        {
            // Null when the reader could not be created, which happens when the license file was
            // missing, unreadable or had an invalid key.
            get { return (licentieReader == null) ? null : licentieReader.Licentiehouder; }
        }

        #endregion

        public static void Reload()
        {
            // Creates a completely new instance, which reads the license file again and rebuilds
            // every Licentie.
            current = new LicentieService();
        }

        private LicentieService()
        {
            licenties = new Dictionary<LicentieID, Licentie>();
            try
            {
                licentieReader = new LicentieReader();
            }
            catch (LicentieReader.LicenseInitializationException exc)
            {
                licentieErrorCode = LicentieError.NotFound;
                licentieErrorMessage = exc.Message;
            }
            catch (LicentieReader.LicenseInvalidKeyException exc)
            {
                licentieErrorCode = LicentieError.InvalidKey;
                licentieErrorMessage = exc.Message;
            }
            // Runs even after a failure, so every LicentieID gets a dictionary entry. When the
            // reader is null that entry is null.
            foreach (LicentieID licentieID in Enum.GetValues(typeof(LicentieID)))
                licenties[licentieID] = CreateLicentie(licentieID);
        }

        public bool HeeftGeldigeLicentie(LicentieID licentieID)
        {
            Licentie licentie = GetLicentie(licentieID);
            // A recorded license failure makes GetLicentie throw, so this throws too instead of
            // returning false.
            return licentie != null && licentie.IsValid;
        }

        public Licentie GetLicentie(LicentieID licentieID)
        {
            // Every lookup fails the same way while the license could not be loaded, whichever ID
            // is asked for.
            if (licentieErrorCode != null)
                throw new LicentieException(licentieErrorCode.Value, licentieErrorMessage);

            return (!licenties.ContainsKey(licentieID)) ? null : licenties[licentieID];
        }

        private Licentie CreateLicentie(LicentieID licentieID)
        {
            if (licentieReader == null)
                return null;
            // All four figures come from the reader's module matching on the enum name, ignoring
            // case. A module missing from the file gets no end date and zero seats.
            bool hasPmVet = licentieReader.HasModule(licentieID.ToString());
            // DaysLeft returns Int32.MinValue when the module has not started; such a module gets
            // no end date (and so is not valid yet) instead of reaching AddDays below.
            int daysLeft = licentieReader.DaysLeft(licentieID.ToString());
            DateTime? endDate = hasPmVet && daysLeft != Int32.MinValue ? DateTime.Today.AddDays(daysLeft) : (DateTime?)null;
            int numberOfLicences = hasPmVet ? licentieReader.NumberOfLicences(licentieID.ToString()) : 0;
            int seats = hasPmVet ? licentieReader.Seats(licentieID.ToString()) : 0;
            return new Licentie(licentieID, hasPmVet, endDate, numberOfLicences, seats);
        }

        public string CreateLicenseSummary()
        {
            var producten = new LicentieProducts();
            var records = producten.GetLicentieProducts(true).OrderBy(l => l.Order);
            StringBuilder sb = new StringBuilder();
            try
            {
                // Reading Bedrijf first makes a null Licentiehouder throw before any text is
                // appended, so the result is then only the error line.
                string dummy = Current.Licentiehouder.Bedrijf;
                // A second reader re-reads the license file. Only its Seats is used, for the user
                // counts.
                LicentieReader lr = new LicentieReader();
                sb.AppendLine("Licentienummer " + Current.Licentiehouder.LicentieNummer + " is geregistreerd op naam van:");
                sb.AppendLine("Bedrijfsnaam: " + Current.Licentiehouder.Bedrijf);
                sb.AppendLine("Adres: " + Current.Licentiehouder.Adres + " " + Current.Licentiehouder.HuisNummer + " " + Current.Licentiehouder.HuisnummerToevoeging);
                sb.AppendLine("Plaats: " + Current.Licentiehouder.PostCode + " " + Current.Licentiehouder.Plaats);
                sb.AppendLine("Email: " + Current.Licentiehouder.EMail);
                sb.AppendLine();
                sb.AppendLine("De licentie bevat onderstaande producten:");
                sb.AppendLine("---------------------------------------------------------------------------------");
                sb.AppendLine("BRANODEX Record licenties ");
                sb.AppendLine("- het aantal gebruikers is van toepassing op alle ");
                sb.AppendLine("- afgenomen modules van BRANODEX Record");

                sb.AppendLine("---------------------------------------------------------------------------------");

                foreach (var item in records)
                {
                    try
                    {
                        // Products are in their Order sequence, so the Report heading goes in
                        // front of the REPBV item and the items after it.
                        if (item.Code == "REPBV")
                        {
                            sb.AppendLine("");
                            sb.AppendLine("---------------------------------------------------------------------------------");
                            sb.AppendLine("BRANODEX Report licenties");
                            sb.AppendLine("- het aantal gebruikers is van toepassing op alle ");
                            sb.AppendLine("-  afgenomen opties van BRANODEX Report");
                            sb.AppendLine("---------------------------------------------------------------------------------");
                        }
                        // A product code that does not parse as a LicentieID, or a lookup that
                        // throws, is skipped by the inner catch. The remaining products are still
                        // listed.
                        if (Current.HeeftGeldigeLicentie((LicentieID)Enum.Parse(typeof(LicentieID), item.Code, true)))
                        {
                            if (item.ShowUserCount)
                            {
                                string s = string.Format("{0} => aantal gebruikers {1}", item.Description, lr.Seats(item.Code));
                                sb.AppendLine(s);
                            }
                            else
                            {
                                sb.AppendLine(item.Description);
                            }
                        }
                    }
                    catch
                    { 
                    }
                }
            }

            catch
            {
               
                sb.AppendLine("Er is een fout opgetreden bij het ophalen van de licentie informatie.");
            }
            return sb.ToString();

        }
    }
}
