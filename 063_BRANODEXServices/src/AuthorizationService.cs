using System;
using System.Collections.Generic;
using System.Linq;
using BRANODEX.Configuration;
using BRANODEX.Domain;

namespace BRANODEX.Services
{
    /// <summary>
    /// Houd alle geladen autorisaties bij.
    /// </summary>
    public class AuthorizationService
    {
        #region Private fields
        /// <summary>
        /// Set only by CreateInstance; until then Current throws, so CreateInstance must run once
        /// after login before any authorization check.
        /// </summary>
        private static AuthorizationService current;

        /// <summary>
        /// Stays null when the ID is zero or negative or unknown, and then every check below
        /// returns no access.
        /// </summary>
        private readonly Personeelslid gebruiker;
        /// <summary>
        /// Keyed per authorization object and filled only for non-administrators; administrators
        /// are answered from Autorisatieobjecten instead.
        /// </summary>
        private readonly Dictionary<AutorisatieObjectID, Gebruikerstoegang> autorisaties;

        /// <summary>
        /// Tijdelijke oplossing: hardgecodeerde lijst met autorisatieobjectnummers die, afhankelijk van de gebruikte database in deze
        /// lijst worden opgenomen.
        /// </summary>
        private static readonly int[] VervallenAutorisatieobjectDs;
        #endregion

        #region Properties
        public static AuthorizationService Current
        {
            get
            {
                if (current == null)
                    throw new InvalidOperationException("Not initialized.");

                return current;
            }
        }

        public List<Autorisatieobject> Autorisatieobjecten { get; private set; }
        #endregion

        #region Expressions/filters
        /// <summary>
        /// Kept as expression trees so Entity Framework can translate them to SQL; the array
        /// becomes a NOT IN list on the query.
        /// </summary>
        public static System.Linq.Expressions.Expression<Func<Autorisatieobject, bool>> IsActiefAutorisatieobjectFilter =
            a => !VervallenAutorisatieobjectDs.Contains(a.ID);

        public static System.Linq.Expressions.Expression<Func<Autorisatie, bool>> IsActieveAutorisatieFilter =
            a => !VervallenAutorisatieobjectDs.Contains(a.ObjectID);
        #endregion

        /// <summary>
        /// Runs once per process and reads the billing database version through
        /// InstellingenService, so the database must be reachable the first time this type is
        /// touched.
        /// </summary>
        static AuthorizationService()
        {
            var vervallenIDs = new List<int>
            {
                (int)AutorisatieObjectID.Vermogensbeheer,
                (int)AutorisatieObjectID.ExcelimportenTransactieFouten,
                (int)AutorisatieObjectID.ID22001_UitgavensKoppelTabel_Rubrieken,
                (int)AutorisatieObjectID.BrievenTransactieMemo,
                (int)AutorisatieObjectID.BrievenTransactieMemo_Memoslookup
            };

            // A billing version above zero retires the invoice object; zero or missing (also when
            // unparsable) retires the transaction cost settlement objects instead.
            if (InstellingenService.Current.GetFacturatieDatabaseversie() > 0)
            {
                vervallenIDs.Add((int)AutorisatieObjectID.Facturen); // Facturatiemodule is vervallen bij 4.0 en verder
            }
            else
            {
                // Bij alle versies voor 4.0 zijn de transactiekostenafrekeningen vervallen
                vervallenIDs.Add((int)AutorisatieObjectID.TransactiekostenAfrekenenInstellingen);
                vervallenIDs.Add((int)AutorisatieObjectID.TransactiekostenAfrekenenVerzamelAankooporderOpnemen);
                vervallenIDs.Add((int)AutorisatieObjectID.TransactiekostenAfrekenenVerzamelAankooporderVerwijderen);
                vervallenIDs.Add((int)AutorisatieObjectID.TransactiekostenAfrekenenVerkoopopdrachtenOpnemen);
                vervallenIDs.Add((int)AutorisatieObjectID.TransactiekostenAfrekenenVerkoopopdrachtenVerwijderen);
                vervallenIDs.Add((int)AutorisatieObjectID.TransactiekostenAfrekenenBankopdrachtenOpnemen);
                vervallenIDs.Add((int)AutorisatieObjectID.TransactiekostenAfrekenenBankopdrachtenVerwijderen);
            }

            // Fixed for the lifetime of the process; a change to the billing version only takes
            // effect after a restart.
            VervallenAutorisatieobjectDs = vervallenIDs.ToArray();
        }

        /// <summary>
        /// Maakt een nieuwe instantie van de <see cref="AuthorizationService"/> voor de huidige gebruiker.
        /// </summary>
        /// <param name="gebruikerID">
        /// The gebruiker ID.
        /// </param>
        public static void CreateInstance(int gebruikerID)
        {
            // Replaces any earlier instance, so calling this again with another user ID switches
            // all later checks to that user.
            current = new AuthorizationService(gebruikerID);
        }

        /// <summary>
        /// Voert het laden en controleren van de authorisaties van de ingelogde gebruiker uit.
        /// </summary>
        /// <param name="gebruikerID">
        /// The gebruiker ID.
        /// </param>
        private AuthorizationService(int gebruikerID)
        {
            // Leaves the user and both collections null, so GetGebruikerstoegang returns null and
            // the user gets no access at all.
            if (gebruikerID <= 0)
                return;

            // Deze service maken we één keer aan bij het inloggen, daarna wordt hij telkens opgevraagd

            using (var db = Entities.CreateDbContext(ConfigService.Current.SqlConnectionString))
            {
                // SingleOrDefault throws if more than one staff row has this ID.
                this.gebruiker = db.Personeel.AsNoTracking().SingleOrDefault(p => p.ID == gebruikerID);
                if (this.gebruiker == null)
                {
                    return;
                }

                // Laden van alle aut.objecten en autorisaties van de gebruiker
                this.Autorisatieobjecten = db.Autorisatieobjecten.AsNoTracking().ToList();

                // Administrators hoeven we niet te controleren
                if (AuthenticationService.IsAdministrator(this.gebruiker))
                    return;

                // Autorisaties van de gebruiker ophalen via zijn rollen
                var gebruikerAutGroepen =
                    db.PersoneelRollen
                        .AsNoTracking()
                        .Where(p => p.PersoonID == this.gebruiker.ID)
                        .SelectMany(p => p.Rol.Autorisaties)
                        .GroupBy(autorisatie => autorisatie.ObjectID);

                // A user with several roles on the same object gets change rights if at least one
                // of those roles grants them.
                var gebruikerAut = from objectGroup in gebruikerAutGroepen
                                   select new
                                          {
                                              ObjectID = objectGroup.Key,
                                              HeeftMutatierechten = objectGroup.Select(a => a.HeeftMutatierechten).Contains(true)
                                          };

                // When the object has change rights switched off, the result is null instead of
                // false. This needs every granted ObjectID to exist in Autorisatieobjecten, or the
                // lookup is null and throws.
                autorisaties = gebruikerAut.ToDictionary(t => (AutorisatieObjectID)t.ObjectID, t => new Gebruikerstoegang
                {
                    HeeftMutatierechten = !Autorisatieobjecten.SingleOrDefault(a => a.ID == t.ObjectID).IsMuterenEnabled == true ? (bool?)null : t.HeeftMutatierechten,
                });
            }
        }
        #region Methods
        /// <summary>
        /// Geef aan of de gebruiker toegang heeft tot een bepaald autorisatieobject.
        /// </summary>
        /// <param name="autorisatieObjectID">Het autorisatieobject waarvan gekeken wordt of de gebruiker toegang heeft</param>
        /// <returns>True wanneer de gebruiker toegang tot het autorisatieobject heeft, anders false.</returns>
        public bool HeeftToegang(AutorisatieObjectID autorisatieObjectID)
        {
            // Access means any non-null result, even when change rights are null because the
            // object does not allow changes.
            return this.GetGebruikerstoegang(autorisatieObjectID) != null;
        }

        /// <summary>
        /// Geef aan of de gebruiker mutatierechten heeft op het gegeven autorisatieobject.
        /// </summary>
        /// <param name="autorisatieObjectID">Het autorisatieobject waarvan gekeken wordt of de gebruiker mutatierechten heeft</param>
        /// <returns>True wanneer de gebruiker mutatierechten heeft op het autorisatieobject, anders false.</returns>
        public bool HeeftMutatierechten(AutorisatieObjectID autorisatieObjectID)
        {
            // Null change rights (object without changes enabled) count as no change rights.
            var gebruikerstoegang = this.GetGebruikerstoegang(autorisatieObjectID);
            if (gebruikerstoegang != null)
                return gebruikerstoegang.HeeftMutatierechten ?? false;

            return false;
        }

        /// <summary>
        /// Geef de <see cref="Gebruikerstoegang">toegang</see> van de ingelogde gebruiker voor het
        /// gegeven autorisatieobject terug.
        /// </summary>
        /// <param name="autorisatieObjectID">Het autorisatieobject waarvan de <see cref="Gebruikerstoegang">toegang</see> van de gebruiker gekeken wordt.</param>
        /// <returns>
        /// De <see cref="Gebruikerstoegang">toegang</see> van de gebruiker op het autorisatieobject.
        /// Wanneer de toegang niet gevonden kan worden, dan is het resultaat null.
        /// </returns>
        public Gebruikerstoegang GetGebruikerstoegang(AutorisatieObjectID autorisatieObjectID)
        {
            if (this.gebruiker == null)
                return null;

            // Administrators get access to every loaded object, and change rights only where the
            // object enables them.
            if (AuthenticationService.IsAdministrator(this.gebruiker))
            {
                var aut = this.Autorisatieobjecten.SingleOrDefault(a => a.ID == (int)autorisatieObjectID);
                if (aut == null)
                    return null;

                return new Gebruikerstoegang { HeeftMutatierechten = aut.IsMuterenEnabled ? (bool?)true : null };
            }

            // Objects reached through none of the user's roles are absent from the dictionary and
            // mean no access.
            if (!this.autorisaties.ContainsKey(autorisatieObjectID))
            {
                return null;
            }

            return this.autorisaties[autorisatieObjectID];
        }
        #endregion
    }
}
