using System;
using System.Data.Entity;
using System.Linq;
using System.Linq.Expressions;
using BRANODEX.Base;
using BRANODEX.Configuration;
using BRANODEX.Domain;
using BRANODEX.Security.Cryptography;

namespace BRANODEX.Services
{
    /// <summary>
    /// Signs staff members in (tblPersoneelEigen: login name and encrypted password) and keeps the
    /// signed-in user. What is checked is set on the flags before each call; a failure is thrown as
    /// AuthenticatieException when ThrowExceptions is set, else it is left in ErrorMessage.
    /// </summary>
    public class AuthenticationService
    {
        public const string AdministratorNaam = "Admin";

        private static AuthenticationService current;

        public static AuthenticationService Current => current ?? (current = new AuthenticationService());

        /// <summary>
        /// Staff members that may sign in: in service, alive and with a login name.
        /// </summary>
        public static Expression<Func<Personeelslid, bool>> IsActieveGebruikerFilter =
            p => (p.DatumUitDienst == null || p.DatumUitDienst > DateTime.Today)
                && p.Overlijdensdatum == null
                && p.Gebruikersnaam != null && p.Gebruikersnaam != "";

        /// <summary>
        /// Compares without regard to case, in the database as in memory, as IsAdministrator does.
        /// </summary>
        public static Expression<Func<Personeelslid, bool>> IsNotAdminFilter =
            p => p.Gebruikersnaam == null || p.Gebruikersnaam.ToLower() != "admin";

        public bool ThrowExceptions { get; set; }
        public bool AllowDayKey { get; set; }
        public bool AllowBlankPassword { get; set; }
        public bool LogEmployeeIn { get; set; }
        public bool ValidateLoggedInOtherDevice { get; set; }
        public bool ValidateEmployeeEnabled { get; set; }
        public bool ValidateLicenseUsage { get; set; }
        public bool UpdateCredentials { get; set; }

        public string ErrorMessage { get; private set; }

        public Credentials Credentials { get; private set; }

        public Personeelslid Gebruiker { get; private set; }

        public static bool IsAdministrator(Personeelslid personeelslid)
        {
            return personeelslid != null && string.Equals(personeelslid.Gebruikersnaam, AdministratorNaam, StringComparison.OrdinalIgnoreCase);
        }

        public static bool IsAdministrator(int personeelslidID)
        {
            using (var db = Entities.CreateDbContext(ConfigService.Current.SqlConnectionString))
                return IsAdministrator(db.Personeel.AsNoTracking().SingleOrDefault(p => p.ID == personeelslidID));
        }

        /// <summary>
        /// The key of the day that stands in for the administrator password: month × year × day
        /// + day − year − month of today.
        /// </summary>
        public static string GetDayKey(DateTime date)
        {
            return Convert.ToString((date.Month * date.Year) * date.Day + date.Day - date.Year - date.Month);
        }

        public bool Authenticate(string gebruikersnaam, string wachtwoord)
        {
            ErrorMessage = null;
            using (var db = Entities.CreateDbContext(ConfigService.Current.SqlConnectionString))
            {
                var personeelslid = db.Personeel.SingleOrDefault(p => p.Gebruikersnaam == gebruikersnaam);
                if (personeelslid == null)
                    return Fail(AuthenticatieError.EmployeeNotFound, "Controleer uw inlognaam en paswoord.");

                if (!IsPasswordCorrect(personeelslid, wachtwoord))
                    return Fail(AuthenticatieError.PasswordIncorrect, "Controleer uw inlognaam en paswoord.");

                if (ValidateEmployeeEnabled && !IsActieveGebruikerFilter.Compile()(personeelslid))
                    return Fail(AuthenticatieError.IsNotActive, "U bent niet (meer) actief als gebruiker.");

                if (ValidateLoggedInOtherDevice && personeelslid.DatumAangemeld.HasValue
                    && !string.IsNullOrEmpty(personeelslid.Computer)
                    && !string.Equals(personeelslid.Computer, Environment.MachineName, StringComparison.OrdinalIgnoreCase))
                    return Fail(AuthenticatieError.MultiLogin, string.Format("U bent al aangemeld op computer {0}.", personeelslid.Computer));

                if (ValidateLicenseUsage && !IsAdministrator(personeelslid) && TeVeelActievePersoneelsleden(db))
                    return Fail(AuthenticatieError.ConcurrentUsageExceed, "Er zijn meer actieve gebruikers dan de licentie toestaat.");

                if (LogEmployeeIn)
                {
                    personeelslid.DatumAangemeld = DateTime.Now;
                    personeelslid.Computer = Environment.MachineName;
                    db.Save();
                }

                if (UpdateCredentials)
                {
                    Gebruiker = personeelslid;
                    Credentials = new Credentials
                    {
                        PersoonId = personeelslid.ID,
                        PersoneelsId = personeelslid.PersoneelsID,
                        Gebruikersnaam = personeelslid.Gebruikersnaam,
                        Wachtwoord = wachtwoord
                    };
                }
                return true;
            }
        }

        /// <summary>
        /// Checks that the signed-in user (or the one of the stored credentials) is still signed in
        /// on this computer and may still work; throws AuthenticatieException when not.
        /// </summary>
        public void ValidateUser()
        {
            var credentials = Credentials ?? ConfigService.Current.Credentials;
            if (credentials == null)
                throw new AuthenticatieException(AuthenticatieError.GebruikerNietAangemeld, "U bent niet aangemeld.");

            using (var db = Entities.CreateDbContext(ConfigService.Current.SqlConnectionString))
            {
                var personeelslid = db.Personeel.AsNoTracking().SingleOrDefault(p => p.ID == credentials.PersoonId);
                if (personeelslid == null || !personeelslid.DatumAangemeld.HasValue)
                    throw new AuthenticatieException(AuthenticatieError.GebruikerNietAangemeld, "U bent niet (meer) aangemeld.");
                if (!IsActieveGebruikerFilter.Compile()(personeelslid))
                    throw new AuthenticatieException(AuthenticatieError.IsNotActive, "U bent niet (meer) actief als gebruiker.");
                if (!string.IsNullOrEmpty(personeelslid.Computer)
                    && !string.Equals(personeelslid.Computer, Environment.MachineName, StringComparison.OrdinalIgnoreCase))
                    throw new AuthenticatieException(AuthenticatieError.MultiLogin, string.Format("U bent aangemeld op computer {0}.", personeelslid.Computer));
                Gebruiker = personeelslid;
            }
        }

        /// <summary>
        /// Changes the password of the signed-in user after checking the current one.
        /// </summary>
        public bool ChangePassword(string huidigWachtwoord, string nieuwWachtwoord)
        {
            ErrorMessage = null;
            if (Gebruiker == null)
                return Fail(AuthenticatieError.GebruikerNietAangemeld, "U bent niet aangemeld.");

            using (var db = Entities.CreateDbContext(ConfigService.Current.SqlConnectionString))
            {
                var personeelslid = db.Personeel.SingleOrDefault(p => p.ID == Gebruiker.ID);
                if (personeelslid == null || !IsPasswordCorrect(personeelslid, huidigWachtwoord))
                    return Fail(AuthenticatieError.PasswordIncorrect, "Controleer uw huidige paswoord.");

                personeelslid.Wachtwoord = EncryptionService.EncryptString(nieuwWachtwoord ?? string.Empty);
                db.Save();
                Gebruiker = personeelslid;
            }
            if (UpdateCredentials && Credentials != null)
                Credentials.Wachtwoord = nieuwWachtwoord;
            return true;
        }

        /// <summary>
        /// Sets the password of another staff member (by the administrator).
        /// </summary>
        public bool ChangeEmployeePassword(int persoonID, string nieuwWachtwoord)
        {
            ErrorMessage = null;
            using (var db = Entities.CreateDbContext(ConfigService.Current.SqlConnectionString))
            {
                var personeelslid = db.Personeel.SingleOrDefault(p => p.ID == persoonID);
                if (personeelslid == null)
                    return Fail(AuthenticatieError.EmployeeNotFound, "De medewerker is niet gevonden.");

                personeelslid.Wachtwoord = EncryptionService.EncryptString(nieuwWachtwoord ?? string.Empty);
                db.Save();
            }
            return true;
        }

        /// <summary>
        /// True when the stored password (encrypted, or plain from older versions) matches, when
        /// both are blank and blank is allowed, or when the key of the day is given and allowed.
        /// </summary>
        private bool IsPasswordCorrect(Personeelslid personeelslid, string wachtwoord)
        {
            var opgeslagen = personeelslid.Wachtwoord;
            if (!string.IsNullOrEmpty(opgeslagen) && EncryptionService.CanDecryptString(opgeslagen))
                opgeslagen = EncryptionService.DecryptString(opgeslagen);

            if (string.IsNullOrEmpty(opgeslagen) && string.IsNullOrEmpty(wachtwoord))
                return AllowBlankPassword;
            if (AllowDayKey && wachtwoord == GetDayKey(DateTime.Now))
                return true;
            return opgeslagen == wachtwoord;
        }

        /// <summary>
        /// More staff members may sign in than the licence has workplaces for; the workplaces of
        /// the Record licences (REC*) count for every Record module.
        /// </summary>
        private static bool TeVeelActievePersoneelsleden(Entities db)
        {
            int werkplekken = Enum.GetValues(typeof(LicentieID)).Cast<LicentieID>()
                .Where(id => id.ToString().StartsWith("REC", StringComparison.OrdinalIgnoreCase))
                .Select(id => LicentieService.Current.GetLicentie(id))
                .Where(licentie => licentie != null && licentie.IsValid)
                .Select(licentie => licentie.AantalWerkplekken)
                .DefaultIfEmpty(0)
                .Max();
            int actief = db.Personeel.Where(IsActieveGebruikerFilter).Where(IsNotAdminFilter).Count();
            return actief > werkplekken;
        }

        private bool Fail(AuthenticatieError error, string message)
        {
            ErrorMessage = message;
            if (ThrowExceptions)
                throw new AuthenticatieException(error, message);
            return false;
        }
    }
}
