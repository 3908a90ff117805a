/*
 * Launches an external executable module for a relation, building its command line from the
 * relation ID, an optional start window and any extra ID/value pairs held by the base command.
 * Start checks CanStart, asks the virtual CreateArguments for the argument string, and keeps the
 * started Process on the base class. SbrManagerModuleCommand replaces the argument building with a
 * single "-k" option taken from the client's KvkNummer, still followed by the extra pairs.
 */
using BRANODEX.Configuration;
using BRANODEX.Domain;
using BRANODEX.Security;
using System;
using System.Diagnostics;
using System.Linq;
using System.Text;
using System.Windows.Controls;

namespace BRANODEX.Services
{
    public class ExeModuleCommand : ModuleCommand
    {
        public string StartWindow { get; private set; }

        /// <summary>
        /// Defaults to true; only the constructor that takes a bool hasArguments can turn it off.
        /// When false, CreateArguments returns null and the program starts with no arguments. The
        /// startWindow constructor chains to the first one, so it keeps the default.
        /// </summary>
        private bool hasArguments = true;

        /// <summary>
        /// When true, a relation that is not a client (IsKlant false) is not passed as "-r", but
        /// the start window and extra pairs are still added.
        /// </summary>
        private bool isKlantOnly;

        public ExeModuleCommand(ModuleApp moduleApp, AutorisatieObjectID? requiredAutorisatieObjectID, Personeelslid gebruiker, Action<string> userMessageFunction, bool isKlantOnly)
            : base(moduleApp, requiredAutorisatieObjectID, gebruiker, userMessageFunction)
        {
            this.isKlantOnly = isKlantOnly;
        }

        public ExeModuleCommand(ModuleApp moduleApp, AutorisatieObjectID? requiredAutorisatieObjectID, Personeelslid gebruiker, Action<string> userMessageFunction, bool isKlantOnly, bool hasArguments)
            : this(moduleApp, requiredAutorisatieObjectID, gebruiker, userMessageFunction, isKlantOnly)
        {
            this.hasArguments = hasArguments;
        }

        public ExeModuleCommand(ModuleApp moduleApp, AutorisatieObjectID? requiredAutorisatieObjectID, Personeelslid gebruiker, Action<string> userMessageFunction, bool isKlantOnly, string startWindow)
            : this(moduleApp, requiredAutorisatieObjectID, gebruiker, userMessageFunction, isKlantOnly)
        {
            StartWindow = startWindow;
        }

        [System.Security.Permissions.PermissionSet(System.Security.Permissions.SecurityAction.LinkDemand, Name = "FullTrust")]
        public override void Start(Relatie relatie)
        {
            if (!CanStart(relatie))
            {
                return;
            }

            string arguments = CreateArguments(relatie);

            ProcessStartInfo procStartInfo = new ProcessStartInfo(moduleApp.FilePath, arguments)
                {
                    WindowStyle = ProcessWindowStyle.Normal,
                    CreateNoWindow = false,
                    UseShellExecute = true
                };

            // EnableRaisingEvents lets the stored Process raise its Exited event when the program
            // closes.
            Process = new Process() { StartInfo = procStartInfo, EnableRaisingEvents = true };
            Process.Start();
        }

        protected virtual string CreateArguments(Relatie relatie)
        {
            if (!hasArguments)
            {
                return null;
            }

            if (relatie != null && isKlantOnly && !relatie.IsKlant)
            {
                relatie = null;
            }

            StringBuilder sbxParam = new StringBuilder(string.Empty);

            if (relatie != null)
            {
                sbxParam.Append(string.Format("-r {0} ", relatie.ID));
            }

            if (!string.IsNullOrEmpty(StartWindow))
            {
                sbxParam.Append(string.Format("-f {0} ", StartWindow));
            }

            CreateAdditionalArguments(sbxParam);

            // Every option ends in a space, so Trim removes the last one. Relation 42 with
            // StartWindow "Main" and no extra pairs gives "-r 42 -f Main". With nothing to add,
            // the result is an empty string, not null.
            return sbxParam.ToString().Trim();
        }

        protected void CreateAdditionalArguments(StringBuilder builder)
        {
            // Null or empty extras add nothing. Each pair with a non-blank ID and Value is
            // appended as "ID Value ", and a pair missing either part is skipped.
            if (AdditionalCommandArguments == null || AdditionalCommandArguments.Count() == 0)
            {
                return;
            }

            foreach (CommandArgument commandArgument in this.AdditionalCommandArguments)
            {
                if (!string.IsNullOrWhiteSpace(commandArgument.ID) && !string.IsNullOrWhiteSpace(commandArgument.Value))
                {
                    builder.Append(string.Format("{0} {1} ", commandArgument.ID, commandArgument.Value));
                }
            }
        }
    }

    public class SbrManagerModuleCommand : ExeModuleCommand
    {
        public SbrManagerModuleCommand(ModuleApp moduleApp, AutorisatieObjectID? requiredAutorisatieObjectID, Personeelslid gebruiker, Action<string> userMessageFunction, bool isKlantOnly)
            : base(moduleApp, requiredAutorisatieObjectID, gebruiker, userMessageFunction, isKlantOnly)
        {
        }

        protected override string CreateArguments(Relatie relatie)
        {
            StringBuilder sbxParam = new StringBuilder(string.Empty);

            // Klant and its KvkNummer must both be present, otherwise only the extra pairs are
            // passed; hasArguments, isKlantOnly and StartWindow are not consulted in this
            // override.
            if (relatie != null && relatie.Klant != null && !string.IsNullOrWhiteSpace(relatie.Klant.KvkNummer))
            {
                sbxParam.Append(string.Format("-k {0} ", relatie.Klant.KvkNummer));
            }

            CreateAdditionalArguments(sbxParam);

            return sbxParam.ToString().Trim();
        }
    }
}
