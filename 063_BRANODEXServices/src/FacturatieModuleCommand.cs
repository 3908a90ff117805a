/*
 * Starts the invoicing module of the Access-hosted record program, either for a relation or for
 * one invoice. For an invoice whose stored document exists on disk, that document is opened
 * directly. Otherwise the record program is started with the invoice number appended to the
 * standard argument string.
 */
using BRANODEX.Configuration;
using BRANODEX.Domain;
using BRANODEX.Security;
using System;
using System.Diagnostics;
using System.IO;

namespace BRANODEX.Services
{
    public class FacturatieModuleCommand : RecordCommand
    {
        public FacturatieModuleCommand(ModuleApp moduleApp, AutorisatieObjectID? requiredAutorisatieObjectID, Personeelslid gebruiker, Action<string> userMessageFunction)
            : base(moduleApp, requiredAutorisatieObjectID, gebruiker, userMessageFunction)
        {
        }

        public override void Start(Relatie relatie)
        {
            // The relation is not put into the arguments, so the relation field is sent as 0, but
            // Start still runs CanStart against it.
            string arguments = CreateArguments(null, RecordModule.Facturatie);

            Start(relatie, arguments);
        }

        public void Start(Factuur factuur)
        {
            if (!CanStart(factuur))
            {
                return;
            }

            //Als document pad bestaat probeert willenwe deze eerst te tonen
            if (factuur.DocumentPath != null)
            {
                if (File.Exists(factuur.DocumentPath))
                {
                    // Opens the document with the program associated with its file type, and the
                    // record program is not started.
                    Process.Start(factuur.DocumentPath);
                    return;
                }
                else
                {
                    this.userMessageFunction.Invoke(String.Format("\r\nDe Word-factuur is niet gevonden:\r\n \r\n{0}\r\n\r\nDe standaard factuur layout zal worden geopend.", factuur.DocumentPath));
                }
            }

            // The standard string ends in "@", so appending "8", the number and "@" adds an extra
            // "@8<number>@" field after the relation field.
            string arguments = this.CreateArguments(null, RecordModule.Facturatie);
            //Het factuur nummer meesturen
            arguments = $"{arguments}8{factuur.Factuurnummer}@";

            //Start met het factuur nummer
            Start(null, arguments);
        }

        public bool CanStart(Factuur factuur)
        {
            if (factuur == null)
            {
                return false;
            }

            // A null invoice is refused; otherwise the base rules apply with no relation.
            return base.CanStart(null);
        }
    }
}
