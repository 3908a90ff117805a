/*
 * Opens a fixed website in the system's default browser via NavigateUrl when the base CanStart
 * allows it; the relation is used only for that check.
 */
using BRANODEX.Domain;
using BRANODEX.Security;
using System;

namespace BRANODEX.Services
{
    public class MijnDigiRecordModuleCommand : WebModuleCommand
    {
        public MijnDigiRecordModuleCommand(ModuleApp moduleApp, AutorisatieObjectID? requiredAutorisatieObjectID, Personeelslid gebruiker, Action<string> userMessageFunction)
            : base(moduleApp, requiredAutorisatieObjectID, gebruiker, userMessageFunction)
        {
        }

        public override void Start(Relatie relatie)
        {
            if (!CanStart(relatie))
            {
                return;
            }

            NavigateUrl("https://www.digirecord.nl");
        }
    }
}
