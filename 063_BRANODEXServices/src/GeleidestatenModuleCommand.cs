/*
 * Starts the record program's Geleidestaten module (number 4) for a client relation. The CanStart
 * override refuses a null or non-client relation. The shared Start overload calls that override
 * before launching, so the check holds even though Start builds the arguments first.
 */
using BRANODEX.Domain;
using BRANODEX.Security;
using System;

namespace BRANODEX.Services
{
    public class GeleidestatenModuleCommand : RecordCommand
    {
        public GeleidestatenModuleCommand(ModuleApp moduleApp, AutorisatieObjectID? requiredAutorisatieObjectID, Personeelslid gebruiker, Action<string> userMessageFunction)
            : base(moduleApp, requiredAutorisatieObjectID, gebruiker, userMessageFunction)
        {
        }

        public override bool CanStart(Relatie relatie)
        {
            if (relatie == null || !relatie.IsKlant)
            {
                return false;
            }

            return base.CanStart(relatie);
        }

        public override void Start(Relatie relatie)
        {
            string arguments = CreateArguments(relatie, RecordModule.Geleidestaten);

            Start(relatie, arguments);
        }
    }
}
