/*
 * Base for commands that start a module for a relation. It combines the ModuleApp's license and
 * file checks with an optional authorisation check for the user. The Information and CanStart
 * members merge both results. A started Process is tracked until its Exited event clears it.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Diagnostics;
using BRANODEX.Domain;
using System.Security.Permissions;

namespace BRANODEX.Services
{
    public class CommandArgument
    {
        public string ID { get; set; }
        public string Value { get; set; }
    }

    public abstract class ModuleCommand
    {
        private Process process;
        protected ModuleApp moduleApp;
        protected AutorisatieObjectID? requiredAutorisatieObjectID;
        protected Action<string> userMessageFunction;

        public abstract void Start(Relatie relatie);

        public List<CommandArgument> AdditionalCommandArguments { get; set; }

        public Process Process
        {
            get { return process; }
            // The setter subscribes to Exited so that the field is set back to null when the
            // process ends.
            set
            {
                process = value;
                process.Exited += OnProcessExited;
            }
        }

        private bool HeeftToegang
        {
            get
            {
                // A command without a required authorisation object is open to every user.
                // Otherwise AuthorizationService decides.
                return requiredAutorisatieObjectID == null || AuthorizationService.Current.HeeftToegang(requiredAutorisatieObjectID.Value);
            }
        }

        public Personeelslid Gebruiker { get; private set; }

        public string ModuleNaam
        {
            get
            {
                return this.moduleApp.Naam;
            }
        }

        public string Information
        {
            get
            {
                StringBuilder info = new StringBuilder(moduleApp.Naam);
                // When the module could start but the user lacks access, only the name and the
                // no-authorisation line are returned, without the module's own information.
                if (moduleApp.CanStart && !HeeftToegang)
                {
                    info.Append(string.Format("{0}U heeft geen autorisatie.", Environment.NewLine));
                    return info.ToString();
                }
                info.Append(moduleApp.Information);
                return info.ToString();
            }
        }

        public bool HasWarning
        {
            get
            {
                return moduleApp.HasWarning;
            }
        }
        
        private ModuleCommand()
        {
           
        }

        public ModuleCommand(ModuleApp moduleApp, AutorisatieObjectID? requiredAutorisatieObjectID, Personeelslid gebruiker, Action<string> userMessageFunction)
        {
            this.moduleApp = moduleApp;
            this.requiredAutorisatieObjectID = requiredAutorisatieObjectID;
            this.Gebruiker = gebruiker;
            this.userMessageFunction = userMessageFunction;
        }

        public virtual bool CanStart(Relatie relatie)
        {
            // Module availability is checked before authorisation, so a module without a license
            // or file reports false whatever the user's rights are.
            if (!moduleApp.CanStart)
            {
                return false;
            }
            if (requiredAutorisatieObjectID == null)
            {
                return true;
            }
            return HeeftToegang;
        }

        void OnProcessExited(object sender, EventArgs e)
        {
            process = null;
        }

        void Close()
        {
        }
    }


}
