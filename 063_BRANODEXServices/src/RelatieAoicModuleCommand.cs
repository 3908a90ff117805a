/*
 * Logs a client into an external web service by posting the credentials stored on its Klant
 * record, or opens the service's public site when they are not available. Both paths open a new
 * window through WebModuleCommand.Navigate.
 */
using BRANODEX.Configuration;
using BRANODEX.Domain;
using BRANODEX.Security;
using System;
using System.Linq;

namespace BRANODEX.Services
{
    public class RelatieAoicModuleCommand : WebModuleCommand
    {
        public RelatieAoicModuleCommand(ModuleApp moduleApp, AutorisatieObjectID? requiredAutorisatieObjectID, Personeelslid gebruiker, Action<string> userMessageFunction)
            : base(moduleApp, requiredAutorisatieObjectID, gebruiker, userMessageFunction)
        {
        }

        public override void Start(Relatie relatie)
        {
            if (!CanStart(relatie))
            {
                return;
            }
            string aoicGebruikersnaam = null;
            string aoicWachtwoord = null;
            string aoicKlantcode = null;

            if (relatie != null)
            {
                using (Entities entities = Entities.CreateDbContext(ConfigService.Current.SqlConnectionString))
                {
                    // The Klant is looked up by the relation's own ID and read untracked; when no
                    // row matches, all three credentials stay null.
                    Klant klant = entities.Klanten.AsNoTracking().SingleOrDefault(k => k.ID == relatie.ID);
                    if (klant != null)
                    {
                        aoicGebruikersnaam = klant.AoicGebruikersnaam;
                        aoicWachtwoord = klant.AoicWachtwoord;
                        aoicKlantcode = klant.AoicKlantcode;
                    }
                }
            }

            // A null relation, or any null or blank value among user name, password and client
            // code, leads to a plain GET of the public site with no form data.
            if (String.IsNullOrWhiteSpace(aoicGebruikersnaam) || String.IsNullOrWhiteSpace(aoicWachtwoord) || String.IsNullOrWhiteSpace(aoicKlantcode))
            {
                Navigate("http://www.aoic.nl");
                return;
            }
            else
            {
                // Credentials are URL-encoded before they are inserted into the form data.
                string postData = $"Gebruikersnaam={Uri.EscapeDataString(aoicGebruikersnaam)}&Wachtwoord={Uri.EscapeDataString(aoicWachtwoord)}&Aoic={Uri.EscapeDataString(aoicKlantcode)}";
                // The escaping keeps each field whole: a value "a&b" is sent as "a%26b", so it
                // cannot split off a new field. The POST goes through Navigate's form-encoded
                // overload.
                Navigate(@"https://login.aoic.nl", postData);
            }
        }
    }
}
