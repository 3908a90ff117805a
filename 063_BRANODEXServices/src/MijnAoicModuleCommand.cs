/*
 * Opens a fixed login page in a new window through the WebBrowser-based Navigate, once the base
 * CanStart allows it; the relation takes part only in that check.
 */
using BRANODEX.Configuration;
using BRANODEX.Domain;
using BRANODEX.Security;
using System;

namespace BRANODEX.Services
{
    public class MijnAoicModuleCommand : WebModuleCommand
    {
        public MijnAoicModuleCommand(ModuleApp moduleApp, AutorisatieObjectID? requiredAutorisatieObjectID, Personeelslid gebruiker, Action<string> userMessageFunction)
            : base(moduleApp, requiredAutorisatieObjectID, gebruiker, userMessageFunction)
        {
        }

        public override void Start(Relatie relatie)
        {
            if (!CanStart(relatie))
            {
                return;
            }

            Navigate("https://login.aoic.nl");
        }
    }
}
