/*
 * Opens the web portal in the default browser, choosing the host by the configured environment.
 */
using BRANODEX.Configuration;
using BRANODEX.Domain;
using BRANODEX.Security;
using System;

namespace BRANODEX.Services
{
    public class PmPortalModuleCommand : WebModuleCommand
    {
        public PmPortalModuleCommand(ModuleApp moduleApp, AutorisatieObjectID? requiredAutorisatieObjectID, Personeelslid gebruiker, Action<string> userMessageFunction)
            : base(moduleApp, requiredAutorisatieObjectID, gebruiker, userMessageFunction)
        {
        }

        public override void Start(Relatie relatie)
        {
            if (!CanStart(relatie))
            {
                return;
            }
            string pmOnlineUrlExtension = GetPmOnlineUrlExtension();
            // GetPmOnlineUrlExtension gives "-tst", "-acc" or an empty string. An Acceptance
            // setting therefore yields the host "portal-acc" under the fixed domain, and
            // Production gives plain "portal".
            string url = "https://portal" + pmOnlineUrlExtension + ".webportal.example";

            NavigateUrl(url);
        }
    }
}
