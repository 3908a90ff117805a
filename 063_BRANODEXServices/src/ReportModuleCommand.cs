/*
 * Opens annual report files for organisation clients. Start does nothing; OpenRapport checks
 * CanStart, requires the file to exist on disk and opens it with the program associated with its
 * type.
 */
using System;
using System.Diagnostics;
using BRANODEX.Domain;

using BRANODEX.Security;
using System.Runtime.InteropServices;
using System.IO;

namespace BRANODEX.Services
{
    public class ReportModuleCommand : ModuleCommand
    {
        [DllImport("user32.dll")]
        private static extern bool SetForegroundWindow(IntPtr hWnd);


        public ReportModuleCommand(ModuleApp moduleApp, AutorisatieObjectID? requiredAutorisatieObjectID, Personeelslid gebruiker, Action<string> userMessageFunction)
            : base(moduleApp, requiredAutorisatieObjectID, gebruiker, userMessageFunction)
        {
        }

        public override bool CanStart(Relatie relatie)
        {
            // A null relation is passed on to the base rules; only a relation that is not an
            // organisation client is refused here.
            if (relatie != null && !relatie.IsOrganisatieKlant)
            {
                return false;
            }

            return base.CanStart(relatie);
        }

        /// <summary>
        /// The report module has no program of its own (its ModuleApp names no file); a report is
        /// opened with OpenRapport.
        /// </summary>
        public override void Start(Relatie relatie)
        {
        }

        public void OpenRapport(Relatie relatie, string rapportPath)
        {
            if (!CanStart(relatie))
            {
                return;
            }
            // A refused CanStart returns silently, while a null or missing path throws
            // ServiceException with the path in its message, so callers see an exception only for
            // the file.
            if (rapportPath == null || !File.Exists(rapportPath))
            {
                throw new ServiceException($"\r\nHet jaarrapport is niet gevonden:\r\n \r\n{rapportPath}");
            }

            Process.Start(rapportPath);
        }
    }
}
