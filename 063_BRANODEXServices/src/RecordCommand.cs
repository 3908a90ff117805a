/*
 * Base for modules hosted in an Access database. Subclasses pick a module number, build a fixed
 * /cmd argument string and launch Access with it. The protected Start overload checks the virtual
 * CanStart, so each subclass's override applies before anything is launched.
 */
using BRANODEX.Configuration;
using BRANODEX.Domain;
using BRANODEX.Security;
using System;
using System.Diagnostics;
using System.Runtime.InteropServices;

namespace BRANODEX.Services
{
    public abstract class RecordCommand : ModuleCommand
    {
        [DllImport("user32.dll")]
        private static extern bool SetForegroundWindow(IntPtr hWnd);


        protected RecordCommand(ModuleApp moduleApp, AutorisatieObjectID? requiredAutorisatieObjectID, Personeelslid gebruiker, Action<string> userMessageFunction)
            : base(moduleApp, requiredAutorisatieObjectID, gebruiker, userMessageFunction)
        {
        }

        protected void Start(Relatie relatie, string arguments)
        {
            if (!CanStart(relatie))
            {
                return;
            }

            // The executable is the Access path from HelperService; the module's own FilePath is
            // passed as the first, quoted argument.
            ProcessStartInfo procStartInfo = new ProcessStartInfo(HelperService.GetOfficePath(OfficeComponent.Access), arguments)
            {
                WindowStyle = ProcessWindowStyle.Normal,
                CreateNoWindow = false,
                UseShellExecute = true
            };

            Process = new Process() { StartInfo = procStartInfo };
            Process.Start();
        }

        protected string CreateArguments(Relatie relatie, RecordModule recordModule)
        {
            // Fields are written as "@n<value>" and closed by a final "@". For Facturatie (1),
            // user ID 5 and no relation, the string begins "@11@25" and ends "@70@", with program
            // path, server, database and user name in between.
            return string.Format("\"{0}\" /cmd @1{1}@2{2}@3{3}@4{4}@5{5}@6{6}@7{7}@",
                    moduleApp.FilePath,
                    (int)recordModule,
                    Gebruiker.ID,
                    ConfigService.Current.ProgPath,
                    ConfigService.Current.DataBaseDetails.ServerNaam,
                    ConfigService.Current.DataBaseDetails.DataBaseNaam,
                    Gebruiker.Gebruikersnaam,
                    relatie != null ? relatie.ID : 0);
        }

        /// <summary>
        /// Cast to int for the first field. Each member has an explicit number, so reordering the
        /// members would not change the arguments.
        /// </summary>
        protected enum RecordModule
        {
            Facturatie = 1,

            Rapportagegegevens = 2,

            VPB = 3,

            Geleidestaten = 4
        }
    }
}
