/*
 * Runs bulk actions on a list of invoices (Factuur): changing the date or template, finalising,
 * sending, marking as sent or paid and back, turning pre-concepts into concepts, crediting,
 * deleting and loading print data. Each public entry point checks and filters the selection with
 * dialogs, may store a user choice in a field, and then passes a private per-invoice method to
 * VerwerkFacturen. VerwerkFacturen stores the list and the action in fields and runs the action
 * for each invoice on a BackgroundWorker while a modal progress window is open. For update actions
 * it then saves the context, and in every case it refreshes the affected entities from the
 * database. Because this state lives in fields, each run overwrites what the previous run left
 * there.
 */
using BRANODEX;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.MVVM;
using PM_Facturatie.ViewModels;
using PM_Facturatie.Windows;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data.Entity;
using System.Data.Entity.Infrastructure;
using System.Data.Entity.Validation;
using System.Data.SqlClient;
using System.Linq;
using System.Text;
using System.Windows;

namespace PM_Facturatie.BusinessLogic
{
    public class FactuurverwerkingService
    {
        /// <summary>
        /// One context for every run; the per-invoice actions use it from the worker thread, and
        /// the save and refresh after a run also go through it.
        /// </summary>
        private readonly Entities _dbContext;

        /// <summary>
        /// Date chosen by the user for the current run. When it is null, EditFactuurdatum(Factuur)
        /// skips the invoice, and MaakDefinitief passes it on to FactuurService.MaakDefinitief
        /// unchanged.
        /// </summary>
        private DateTime? _factuurDatum;
        /// <summary>
        /// Template id picked in SelectFactuursjabloon. It is null when the dialog is confirmed
        /// without a template, and it is passed on unchanged to UpdateFactuursjabloon.
        /// </summary>
        private int? _factuurSjabloonId;

        /// <summary>
        /// _facturen, _action and _isUpdateAction are set by VerwerkFacturen before the worker
        /// starts. The worker and its completion handler read them.
        /// </summary>
        private List<Factuur> _facturen;
        private Action<Factuur> _action;
        private bool _isUpdateAction;
        /// <summary>
        /// Reset to false at the start of each run. It becomes true only in the completion handler,
        /// when the run was not cancelled, did not fail and, for update actions, saved.
        /// VerwerkFacturen returns it.
        /// </summary>
        private bool _isCompletedSuccessfully;

        /// <summary>
        /// A new worker is created for each run; the progress window's Canceled handler calls
        /// CancelAsync on whichever worker is stored here.
        /// </summary>
        private BackgroundWorker _backgroundWorker;
        private ProgressWindow _progressWindow;

        /// <summary>
        /// Throws on a null context, then loads the BTW, bank and country tables into the context
        /// once, when the service is created.
        /// </summary>
        public FactuurverwerkingService(Entities dbContext)
        {
            _dbContext = dbContext ?? throw new ArgumentNullException(nameof(dbContext));

            _dbContext.BtwTypen.Load();
            _dbContext.BtwCodes.Load();
            _dbContext.BtwCodeTypen.Load();
            _dbContext.Banken.Load();
            _dbContext.Landen.Load();
        }

        /// <summary>
        /// Asks for one new date for all the given invoices. The run starts inside the
        /// DialogConfirmed handler. Confirming the same value the dialog was prefilled with starts
        /// nothing.
        /// </summary>
        public void EditFactuurdatum(List<Factuur> facturen)
        {
            if (facturen == null)
            {
                throw new ArgumentNullException(nameof(facturen));
            }

            if (!CanEditFactuurdatum(facturen))
            {
                return;
            }

            // The dialog is prefilled only when every invoice has the same date. For example,
            // three invoices all dated on one day prefill that day, while two different dates
            // prefill null.
            var factuurdatums = facturen.Select(factuur => factuur.Datum).Distinct().ToArray();
            var factuurDatum = factuurdatums.Length == 1 ? factuurdatums.Single() : (DateTime?)null;

            var viewModel = new FactuurdatumEditViewModel(factuurDatum, false);
            viewModel.DialogConfirmed += (sender, _) =>
            {
                if (sender is FactuurdatumEditViewModel factuurdatumEdit)
                {
                    // This compares nullable dates. With mixed input dates the prefill is null, so
                    // confirming an empty date also counts as unchanged.
                    if (factuurdatumEdit.Factuurdatum == factuurDatum)
                    {
                        return;
                    }

                    _factuurDatum = factuurdatumEdit.Factuurdatum;
                    VerwerkFacturen(facturen, EditFactuurdatum, true, "Factuurdatum wijzigen", true, "Weet u zeker dat u de factuurdatum van de factuur(-en) wilt wijzigen?");
                }
            };

            WindowService.Current.ShowDialog(viewModel);
        }

        /// <summary>
        /// Refuses when two or more of the invoices belong to the same appointment, and lists each
        /// such appointment as "Relatie, Naam", sorted by name. Invoices without an AfspraakID are
        /// never grouped. An empty list returns false without a message.
        /// </summary>
        private static bool CanEditFactuurdatum(List<Factuur> facturen)
        {
            if (facturen == null)
            {
                throw new ArgumentNullException(nameof(facturen));
            }

            if (facturen.Count == 0)
            {
                return false;
            }

            var verbondenAfspraken = facturen.Where(factuur => factuur.AfspraakID != null)
                                             .GroupBy(factuur => factuur.Afspraak)
                                             .Where(factuurAfspraken => factuurAfspraken.Count() > 1)
                                             .OrderBy(factuurAfspraken => factuurAfspraken.Key.Naam);

            if (verbondenAfspraken.Any())
            {
                WindowService.Current.ShowMessageDialog(string.Format("Het wijzigen van de factuurdatum van de geselecteerde facturen is niet mogelijk.\r\n\r\nHet wijzigen van de factuurdatum van meerdere facturen tegelijkertijd binnen dezelfde afspraak is niet toegestaan.\r\n\r\nVoor de volgende afspraken zijn meerdere facturen geselecteerd:\r\n{0}", $"- {string.Join($"{Environment.NewLine}- ", verbondenAfspraken.Select(g => $"{g.Key.Relatie}, {g.Key.Naam}"))}"));
                return false;
            }

            return true;
        }

        /// <summary>
        /// There is no null check here. A null list reaches VerwerkFacturen inside the dialog
        /// handler, which throws ArgumentNullException there.
        /// </summary>
        public void SelectFactuursjabloon(List<Factuur> facturen)
        {
            var viewModel = new FactuurbasissjabloonSelectViewModel(null);
            viewModel.DialogConfirmed += (sender, _) =>
            {
                if (sender is FactuurbasissjabloonSelectViewModel factuursjabloonSelect)
                {
                    _factuurSjabloonId = factuursjabloonSelect.Factuursjabloon?.ID;
                    VerwerkFacturen(facturen, SelectFactuursjabloon, true, "Sjabloon wijzigen", true, "Weet u zeker dat u het sjabloon van de factuur(-en) wilt wijzigen?");
                }
            };

            WindowService.Current.ShowDialog(viewModel);
        }

        /// <summary>
        /// Finalises invoices after three gates. Each entity needs a next invoice number. Periodic
        /// appointment invoices are narrowed to the earliest concept per appointment. The user
        /// decides what happens to invoice dates that differ from today. A last confirmation shows
        /// the next invoice number per entity, then MaakDefinitief(Factuur) runs for each remaining
        /// invoice. Any refusal or cancel returns false.
        /// </summary>
        public bool MaakDefinitief(List<Factuur> facturen)
        {
            if (!CanMaakDefinitief(facturen))
            {
                return false;
            }

            // This is a lazy query, so it is grouped again at each enumeration. The filter below
            // therefore sees the IsSelected values changed in the loop.
            IEnumerable<IGrouping<Factuurafspraak, Factuur>> verbondenAfspraken = facturen.Where(f => f.AfspraakID != null).GroupBy(f => f.Afspraak).OrderBy(g => g.Key.Naam);

            foreach (var group in verbondenAfspraken)
            {
                // The database decides which periodic invoice comes next: the one still in Concept
                // with the earliest AfspraakStartdatum. For example, with January, February and
                // March selected, only January stays ticked. Non-periodic invoices in the group
                // are left alone. If the appointment has no such concept, nothing in the group is
                // unticked.
                var eerstvolgendePeriodiekeFactuur = _dbContext.Facturen.WhereIsAfspraakPeriodiekeFactuur().Where(f => f.AfspraakID == group.Key.ID && f.FactuurstatusID == (int)Factuurstatus.Concept).OrderBy(f => f.AfspraakStartdatum).FirstOrDefault();
                if (eerstvolgendePeriodiekeFactuur != null)
                {
                    group.Where(f => f.IsAfspraakPeriodiekeFactuur && f.ID != eerstvolgendePeriodiekeFactuur.ID).ToList().ForEach(f => f.IsSelected = false);
                }
            }

            // Keeps only the appointments in which at least one invoice is now unticked, so they
            // can be named in the message.
            verbondenAfspraken = verbondenAfspraken.Where(g => g.Any(f => !f.IsSelected));
            if (verbondenAfspraken.Any())
            {
                var foutMelding = string.Format("Voor periodieke afspraakfacturen geldt dat alleen de eerstvolgende conceptfactuur definitief gemaakt kan worden. \r\n\r\nDaarom zijn voor de volgende afspraken de periodieke facturen automatisch uitgevinkt die nog niet definitief gemaakt kunnen worden:\r\n{0}", $"- {string.Join($"{Environment.NewLine}- ", verbondenAfspraken.Select(g => g.Key.Naam))}");

                // Drops the unticked invoices. If none remain, only the message is shown and the
                // method returns false.
                facturen = facturen.Where(f => f.IsSelected).ToList();
                if (facturen.Count == 0)
                {
                    WindowService.Current.ShowMessageDialog(foutMelding);
                    return false;
                }

                foutMelding += "\r\n\r\nWeet u zeker dat u door wilt gaan?";
                var confirmed = WindowService.Current.ShowConfirmationDialog(foutMelding);

                // Any answer except Yes, including closing the dialog, stops here.
                if (confirmed != true)
                {
                    return false;
                }
            }
                
            // Reset so that a date from an earlier run is not reused. It stays null unless the
            // user answers No below.
            _factuurDatum = null;
            var datum = DateTime.Today;
            // Counts the invoices whose date is not today. For example, five invoices with two
            // dated otherwise give "Voor 2 facturen"; a count of one uses "factuur".
            var aantalFactureDatumAfwijkend = facturen.Count(f => f.Datum != datum);
            if (aantalFactureDatumAfwijkend > 0)
            {
                var waarschuwingsbericht = string.Format("Voor {0} {1} is de factuurdatum niet gelijk aan vandaag. \r\n\r\nIs dit juist? \r\n\r\nKies Ja als u de ingestelde factuurdatum wilt behouden.\r\nKies Nee als u de factuurdatum wilt wijzigen naar vandaag.\r\nKies Annuleren als u het definitief maken van de facturen wilt annuleren.", aantalFactureDatumAfwijkend, aantalFactureDatumAfwijkend == 1 ? "factuur" : "facturen");
                var confirmed = WindowService.Current.ShowConfirmationDialog(waarschuwingsbericht);
                // A null answer means Cancel; Yes keeps the current invoice dates.
                if (!confirmed.HasValue)
                {
                    return false;
                }
                else if (confirmed == false)
                {
                    // The date set here is used by the finalising pass below.
                    _factuurDatum = datum;
                } 
            }

            // One line per distinct entity, sorted by name, showing the EerstvolgendFactuurnummer
            // already loaded on that entity.
            var eersteFactuurnummers = facturen.GroupBy(f => f.Entiteit).OrderBy(g => g.Key.Naam).Select(g => g.Key).ToArray();
            var factuurnummers = eersteFactuurnummers.Select(g => $"Eerstvolgende factuurnummer voor {g.Naam} is {g.EerstvolgendFactuurnummer}.").ToArray();
            var boodschap = string.Format("Facturen die eenmaal definitief zijn, kunnen niet meer verwijderd worden! \r\n\r\n{0}\r\n\r\nWeet u zeker dat u de factuur(-en) definitief wilt maken?", string.Join(Environment.NewLine, factuurnummers));
            return VerwerkFacturen(facturen, MaakDefinitief, true, "Facturen definitief maken", true, boodschap);
        }

        /// <summary>
        /// Checks the entities in name order and stops at the first one without a next invoice
        /// number, naming only that one. A null list throws.
        /// </summary>
        private static bool CanMaakDefinitief(List<Factuur> facturen)
        {
            if (facturen == null)
            {
                throw new ArgumentNullException(nameof(facturen));
            }

            var entiteiten = facturen.GroupBy(factuur => factuur.Entiteit).Select(grouping => grouping.Key).OrderBy(entiteit => entiteit.Naam).ToList();
            foreach (var entiteit in entiteiten)
            {
                if (entiteit.EerstvolgendFactuurnummer == null)
                {
                    WindowService.Current.ShowMessageDialog($"Voor entiteit {entiteit.Naam} is onvoldoende informatie voor factuurnummering vastgelegd.");
                    return false;
                }
            }

            return true;
        }

        public bool MaakNietDefinitief(List<Factuur> facturen)
        {
            if (facturen == null)
            {
                throw new ArgumentNullException(nameof(facturen));
            }

            // The confirmation text is passed to VerwerkFacturen, which asks it before the worker
            // starts.
            return VerwerkFacturen(facturen, MaakNietDefinitief, true, "Facturen markeren als niet definitief", true, "Weet u zeker dat u de factuur(-en) als niet definitief wilt markeren?");
        }

        /// <summary>
        /// Sends the invoices by e-mail once CanVerzend passes. A failure on one invoice is
        /// reported and skipped inside the action, so the run can still return true.
        /// </summary>
        public bool Verzend(List<Factuur> facturen)
        {
            if (facturen == null)
            {
                throw new ArgumentNullException(nameof(facturen));
            }

            if (!CanVerzend(facturen))
            {
                return false;
            }

            return VerwerkFacturen(facturen, Verzend, true, "Facturen verzenden", false, "Weet u zeker dat u de factuur(-en) wilt verzenden?");
        }

        /// <summary>
        /// Needs at least one e-mail template in the database. It also needs every invoice to have
        /// VoorEmail or VoorEmail2 filled in with more than whitespace. Otherwise it lists the
        /// invoice numbers that lack an address, in sorted order.
        /// </summary>
        private bool CanVerzend(List<Factuur> facturen)
        {
            if (facturen == null)
            {
                throw new ArgumentNullException(nameof(facturen));
            }

            if (!_dbContext.FactuurEmailsjablonen.Any())
            {
                WindowService.Current.ShowMessageDialog("\r\nDigitaal verzenden is nog niet mogelijk vanwege het ontbreken van een e-mailsjabloon.\r\n\r\nVoeg in beheer een e-mailsjabloon toe.");
                return false;
            }

            var facturenZonderEmail = facturen.Where(factuur => string.IsNullOrWhiteSpace(factuur.VoorEmail) && string.IsNullOrWhiteSpace(factuur.VoorEmail2)).ToList();
            if (facturenZonderEmail.Any())
            {
                var foutmelding = string.Format("\r\nDigitaal verzenden is nog niet mogelijk vanwege het ontbreken van een bestemmings e-mailadres.\r\n\r\nVoor de volgende facturen is geen e-mailadres opgegeven:\r\n{0} ", $"- {string.Join($"{Environment.NewLine}- ", facturenZonderEmail.Select(factuur => factuur.Factuurnummer).OrderBy(factuurnummer => factuurnummer))}");
                WindowService.Current.ShowMessageDialog(foutmelding);
                return false;
            }

            return true;
        }

        public bool MarkeerVerzonden(List<Factuur> facturen)
        {
            if (facturen == null)
            {
                throw new ArgumentNullException(nameof(facturen));
            }

            return VerwerkFacturen(facturen, MarkeerVerzonden, true, "Facturen markeren als verzonden", true, "Weet u zeker dat u de factuur(-en) als verzonden wilt markeren?");
        }

        /// <summary>
        /// First refreshes the related customers (Relatie.Klant) and entities from the database,
        /// with store values winning, so the per-invoice LoadDigitaleFactuurInstellingen copies
        /// current settings. Distinct refreshes a customer or entity shared by several invoices
        /// only once. The refresh happens even if the user then cancels.
        /// </summary>
        public bool RefreshDigitaleFactuurInstellingen(List<Factuur> facturen)
        {
            if (facturen == null)
            {
                throw new ArgumentNullException(nameof(facturen));
            }

            _dbContext.Refresh(System.Data.Entity.Core.Objects.RefreshMode.StoreWins, facturen.Select(factuur => factuur.Relatie.Klant).Distinct());
            _dbContext.Refresh(System.Data.Entity.Core.Objects.RefreshMode.StoreWins, facturen.Select(factuur => factuur.Entiteit).Distinct());

            return VerwerkFacturen(facturen, RefreshDigitaleFactuurInstellingen, true, "Digitale Factuur instellingen verversen", true, "Met deze actie worden de Digitale Factuur instellingen opnieuw opgehaald uit de instellingen voor de klant en entiteit. \r\n\r\nDit betreft de velden Digitale Factuur (ja/nee), e-mailaanhef en beide e-mailadressen.\r\n\r\nWeet u zeker dat u de Digitale Factuur instellingen van de factuur(-en) opnieuw wilt laden vanuit de instellingen voor de klant en entiteit?");
        }

        public bool MarkeerNietVerzonden(List<Factuur> facturen)
        {
            if (facturen == null)
            {
                throw new ArgumentNullException(nameof(facturen));
            }

            return VerwerkFacturen(facturen, MarkeerNietVerzonden, true, "Facturen markeren als niet verzonden", true, "Weet u zeker dat u de factuur(-en) als niet verzonden wilt markeren?");
        }

        public bool MarkeerBetaald(List<Factuur> facturen)
        {
            if (facturen == null)
            {
                throw new ArgumentNullException(nameof(facturen));
            }

            return VerwerkFacturen(facturen, MarkeerBetaald, true, "Facturen markeren als betaald", true, "Weet u zeker dat u de factuur(-en) als betaald wilt markeren?");
        }

        public bool MarkeerNietBetaald(List<Factuur> facturen)
        {
            if (facturen == null)
            {
                throw new ArgumentNullException(nameof(facturen));
            }

            return VerwerkFacturen(facturen, MarkeerNietBetaald, true, "Facturen markeren als niet betaald", true, "Weet u zeker dat u de factuur(-en) als niet betaald wilt markeren?");
        }

        /// <summary>
        /// Uses the same narrowing as MaakDefinitief, but the next invoice here is the earliest
        /// periodic one still in Pre_Concept. The action then turns each remaining pre-concept into
        /// a concept.
        /// </summary>
        public bool CreateAbonnementConcepten(List<Factuur> facturen)
        {
            if (facturen == null)
            {
                throw new ArgumentNullException(nameof(facturen));
            }

            IEnumerable<IGrouping<Factuurafspraak, Factuur>> verbondenAfspraken = facturen.Where(f => f.AfspraakID != null).GroupBy(f => f.Afspraak).OrderBy(g => g.Key.Naam);

            foreach (var group in verbondenAfspraken)
            {
                var eerstvolgendePeriodiekeFactuur = _dbContext.Facturen.WhereIsAfspraakPeriodiekeFactuur().Where(f => f.AfspraakID == group.Key.ID && f.FactuurstatusID == (int)Factuurstatus.Pre_Concept).OrderBy(f => f.AfspraakStartdatum).FirstOrDefault();
                if (eerstvolgendePeriodiekeFactuur != null)
                {
                    group.Where(f => f.IsAfspraakPeriodiekeFactuur && f.ID != eerstvolgendePeriodiekeFactuur.ID).ToList().ForEach(f => f.IsSelected = false);
                }
            }

            verbondenAfspraken = verbondenAfspraken.Where(g => g.Any(f => !f.IsSelected));
            if (verbondenAfspraken.Any())
            {
                var foutMelding = string.Format("Voor periodieke pre-conceptfacturen geldt dat alleen de eerstvolgende pre-conceptfactuur concept gemaakt kan worden. \r\n\r\nDaarom zijn voor de volgende afspraken de pre-concepten automatisch uitgevinkt die nog niet concept gemaakt kunnen worden:\r\n{0}", $"- {string.Join($"{Environment.NewLine}- ", verbondenAfspraken.Select(g => g.Key.Naam))}");

                facturen = facturen.Where(f => f.IsSelected).ToList();
                if (!facturen.Any())
                {
                    WindowService.Current.ShowMessageDialog(foutMelding);
                    return false;
                }

                foutMelding += "\r\n\r\nWeet u zeker dat u door wilt gaan?";
                var confirmed = WindowService.Current.ShowConfirmationDialog(foutMelding);

                if (confirmed != true)
                {
                    return false;
                }
            }

            const string OmschrijvingButton = "Conceptfacturen aanmaken";
            return VerwerkFacturen(facturen, CreateAbonnementConcept, true, OmschrijvingButton, true, "Weet u zeker dat u de conceptfactuur(-en) wilt aanmaken?");
        }

        /// <summary>
        /// There is no null check: VerwerkFacturen throws for a null list. The result of the run is
        /// discarded.
        /// </summary>
        public void Crediteer(List<Factuur> facturen)
        {
            const string OmschrijvingButton = "Facturen crediteren";
            VerwerkFacturen(facturen, Crediteer, true, OmschrijvingButton, true, "\r\nEen aangemaakte creditfactuur crediteert de oorspronkelijke debetfactuur in zijn geheel. \r\n\r\nWanneer de debetfactuur een grondslag (geregistreerde uren en artikelen) heeft, zal deze in zijn geheel vrij komen en kunnen de betreffende uren en artikelen opnieuw gefactureerd worden. \r\n\r\nWeet u zeker dat u de factuur(-en) wilt crediteren?");
        }

        /// <summary>
        /// A read-only run: with isUpdateAction false nothing is saved afterwards, and with a null
        /// confirmation no dialog is asked.
        /// </summary>
        public bool LoadPrintData(List<Factuur> facturen)
        {
            if (facturen == null)
            {
                throw new ArgumentNullException(nameof(facturen));
            }

            return VerwerkFacturen(facturen, LoadPrintData, false, "Factuurgegevens verzamelen", false, null);
        }

        /// <summary>
        /// Runs a callback supplied by the caller for each invoice on the worker thread, without
        /// confirmation and without saving.
        /// </summary>
        public bool Verwerk(List<Factuur> facturen, Action<Factuur> factuurCallBack)
        {
            if (facturen == null)
            {
                throw new ArgumentNullException(nameof(facturen));
            }

            return VerwerkFacturen(facturen, factuurCallBack, false, "Factuurgegevens verzamelen", false, null);
        }

        /// <summary>
        /// Unticks the invoices that may not be deleted here and explains why in one message:
        /// finalised invoices without an appointment, and every appointment invoice. For example,
        /// with a concept, a finalised invoice and an appointment invoice selected, only the
        /// concept stays, and the confirmation starts with both explanations.
        /// </summary>
        public void Delete(List<Factuur> facturen)
        {
            if (facturen == null)
            {
                throw new ArgumentNullException(nameof(facturen));
            }

            var sb = new StringBuilder();

            var definitieveFacturen = facturen.Any(factuur => factuur.Status != Factuurstatus.Concept && factuur.AfspraakID == null);
            if (definitieveFacturen)
            {
                facturen.Where(factuur => factuur.Status != Factuurstatus.Concept && factuur.AfspraakID == null).ToList().ForEach(factuur => factuur.IsSelected = false);
                sb.Append("Definitieve facturen kunnen niet verwijderd worden en zijn automatisch uitgevinkt. \r\n\r\n");
            }

            var afspraakfacturen = facturen.Any(factuur => factuur.AfspraakID != null);
            if (afspraakfacturen)
            {
                facturen.Where(factuur => factuur.AfspraakID != null).ToList().ForEach(factuur => factuur.IsSelected = false);
                sb.Append("Afspraakfacturen kunnen hier niet verwijderd worden en zijn automatisch uitgevinkt. Afspraakfacturen kunt u verwijderen in de betreffende afspraak. \r\n\r\n");
            }

            // If nothing remains, the collected explanations are shown and nothing is deleted.
            facturen = facturen.Where(factuur => factuur.IsSelected).ToList();
            if (facturen.Count == 0)
            {
                WindowService.Current.ShowMessageDialog(sb.ToString());
                return;
            }

            sb.Append($"Weet u zeker dat u de geselecteerde conceptfactuur(-en) wilt verwijderen?");

            VerwerkFacturen(facturen, Delete, true, "Facturen verwijderen", true, sb.ToString());
        }

        /// <summary>
        /// Per-invoice step of EditFactuurdatum; it leaves the invoice untouched when no date was
        /// chosen.
        /// </summary>
        private void EditFactuurdatum(Factuur factuur)
        {
            if (factuur == null)
            {
                throw new ArgumentNullException(nameof(factuur));
            }

            if (!_factuurDatum.HasValue)
            {
                return;
            }

            factuur.Datum = _factuurDatum.Value;
        }

        /// <summary>
        /// For each invoice, removes its own template, sets the chosen base template (possibly
        /// null) and then clears ReportDefinition.
        /// </summary>
        private void SelectFactuursjabloon(Factuur factuur)
        {
            if (factuur == null)
            {
                throw new ArgumentNullException(nameof(factuur));
            }

            var factuurService = new FactuurService(factuur, _dbContext);
            factuurService.DeleteEigenSjabloon();
            factuurService.UpdateFactuursjabloon(_factuurSjabloonId);
            factuur.ReportDefinition = null;
        }

        /// <summary>
        /// Passes the shared date, which is null when the user kept the existing invoice dates.
        /// </summary>
        private void MaakDefinitief(Factuur factuur)
        {
            if (factuur == null)
            {
                throw new ArgumentNullException(nameof(factuur));
            }

            var factuurService = new FactuurService(factuur, _dbContext);
            factuurService.MaakDefinitief(_factuurDatum);
        }

        private void MaakNietDefinitief(Factuur factuur)
        {
            if (factuur == null)
            {
                throw new ArgumentNullException(nameof(factuur));
            }

            var factuurService = new FactuurService(factuur, _dbContext);
            factuurService.MaakNietDefinitief();
        }

        /// <summary>
        /// Runs on the worker thread and disposes a new Outlook service after each invoice. Status
        /// and VerzondenDatum change only if sending did not throw. On an exception the error
        /// dialog is shown on the UI thread through the dispatcher, and the loop continues with the
        /// next invoice.
        /// </summary>
        private void Verzend(Factuur factuur)
        {
            if (factuur == null)
            {
                throw new ArgumentNullException(nameof(factuur));
            }

            try
            {
                using (var outlookservice = new OutlookService(_dbContext))
                {
                    outlookservice.Verzend(factuur);
                }

                factuur.Status = Factuurstatus.Verzonden;
                factuur.VerzondenDatum = DateTime.Today;
            }
            catch (Exception exception)
            {
                Application.Current.Dispatcher.Invoke(() =>
                {
                    WindowService.Current.ShowErrorDialog(exception, $"Er is een fout opgetreden bij het verzenden van factuur {factuur.Factuurnummer}. (Id: {factuur.ID})");
                });
            }
        }

        /// <summary>
        /// Sets the status to Verzonden and stamps today's date, without sending anything.
        /// </summary>
        private static void MarkeerVerzonden(Factuur factuur)
        {
            if (factuur == null)
            {
                throw new ArgumentNullException(nameof(factuur));
            }

            factuur.Status = Factuurstatus.Verzonden;
            factuur.VerzondenDatum = DateTime.Today;
        }

        private void RefreshDigitaleFactuurInstellingen(Factuur factuur)
        {
            if (factuur == null)
            {
                throw new ArgumentNullException(nameof(factuur));
            }

            var factuurService = new FactuurService(factuur, _dbContext);
            factuurService.LoadDigitaleFactuurInstellingen();
        }

        /// <summary>
        /// Returns the status to Definitief and clears the send date.
        /// </summary>
        private static void MarkeerNietVerzonden(Factuur factuur)
        {
            if (factuur == null)
            {
                throw new ArgumentNullException(nameof(factuur));
            }

            factuur.Status = Factuurstatus.Definitief;
            factuur.VerzondenDatum = null;
        }

        /// <summary>
        /// Sets the status to Betaald and stamps today's date.
        /// </summary>
        private static void MarkeerBetaald(Factuur factuur)
        {
            if (factuur == null)
            {
                throw new ArgumentNullException(nameof(factuur));
            }

            factuur.Status = Factuurstatus.Betaald;
            factuur.BetaaldDatum = DateTime.Today;
        }

        /// <summary>
        /// Returns the status to Verzonden, not Definitief, and clears BetaaldDatum.
        /// </summary>
        private static void MarkeerNietBetaald(Factuur factuur)
        {
            if (factuur == null)
            {
                throw new ArgumentNullException(nameof(factuur));
            }

            factuur.Status = Factuurstatus.Verzonden;
            factuur.BetaaldDatum = null;
        }

        private void CreateAbonnementConcept(Factuur factuur)
        {
            if (factuur == null)
            {
                throw new ArgumentNullException(nameof(factuur));
            }

            var factuurService = new FactuurService(factuur, _dbContext);
            factuurService.CreateAbonnementConcept();
        }

        /// <summary>
        /// Loads the lines of the debit invoice first, then builds the credit invoice with a
        /// separate FactuurService. If CreateCreditfactuur returns null, the debit invoice is left
        /// unchanged. The grondslag is removed from the debit invoice only after the credit invoice
        /// has been added to the context. Both changes are written by the one Save after the run.
        /// </summary>
        private void Crediteer(Factuur factuur)
        {
            if (factuur == null)
            {
                throw new ArgumentNullException(nameof(factuur));
            }
            
            var factuurService = new FactuurService(factuur, _dbContext);
            factuurService.LoadRegels();

            // maak crediteringsfactuur
            var creditfactuurService = new FactuurService(_dbContext);
            var crediteringsfactuur = creditfactuurService.CreateCreditfactuur(factuur);
            if (crediteringsfactuur == null)
            {
                return;
            }

            _dbContext.Facturen.Add(crediteringsfactuur);

            // verwijder grondslag uit debetfactuur
            factuurService.RemoveGrondslag();
        }

        /// <summary>
        /// Per-invoice step of the read-only print run; it changes nothing that is saved, because
        /// that run has isUpdateAction false.
        /// </summary>
        private void LoadPrintData(Factuur factuur)
        {
            if (factuur == null)
            {
                throw new ArgumentNullException(nameof(factuur));
            }

            var factuurService = new FactuurService(factuur, _dbContext);
            factuurService.LoadPrintData();
        }

        /// <summary>
        /// Per-invoice step of Delete; by then the list holds only invoices that are not finalised
        /// and have no appointment.
        /// </summary>
        private void Delete(Factuur factuur)
        {
            if (factuur == null)
            {
                throw new ArgumentNullException(nameof(factuur));
            }

            var factuurService = new FactuurService(factuur, _dbContext);
            factuurService.Delete();
        }

        /// <summary>
        /// Shared runner for every bulk action. It stores the state, checks dossier access, returns
        /// false for an empty list and asks for confirmation when a text is given. It then starts
        /// the worker and blocks in the modal progress window until the completion handler closes
        /// it. It returns true only if the worker finished without cancel or error and, for update
        /// actions, Save succeeded.
        /// </summary>
        private bool VerwerkFacturen(List<Factuur> facturen, Action<Factuur> action, bool isUpdateAction, string windowTitle, bool isCancelEnabled, string confirmation)
        {
            _facturen = facturen ?? throw new ArgumentNullException(nameof(facturen));
            _action = action ?? throw new ArgumentNullException(nameof(action));
            _isUpdateAction = isUpdateAction;

            // When invoices are kept in a dossier, the run is refused if the access check fails.
            // The out string and exception are shown in the error dialog.
            if (FactuurdossierService.IsFactuurdossier)
            {
                var factuurdossierService = FactuurdossierFileService.Create();

                string doorWieInGebruik;
                Exception exception;
                if (!factuurdossierService.CheckDossierAccess(out doorWieInGebruik, out exception))
                {
                    WindowService.Current.ShowErrorDialog(exception, doorWieInGebruik);
                    return false;
                }
            }

            // This is checked after the dossier check, so an empty list can still show the access
            // error.
            if (facturen.Count == 0)
            {
                return false;
            }

            if (!String.IsNullOrWhiteSpace(confirmation))
            {
                bool? confirmed = WindowService.Current.ShowConfirmationDialog(confirmation);
                if (confirmed != true)
                {
                    return false;
                }
            }

            // Change tracking is switched off while the worker runs. The completion handler
            // switches it back on in every outcome, before Save.
            _dbContext.Configuration.AutoDetectChangesEnabled = false;
            _isCompletedSuccessfully = false;

            // The handlers are attached here and detached again in the completion handler, so each
            // worker is used for one run only.
            _backgroundWorker = new BackgroundWorker { WorkerReportsProgress = true, WorkerSupportsCancellation = true };
            _backgroundWorker.ProgressChanged += BackgroundWorker_ProgressChanged;
            _backgroundWorker.DoWork += BackgroundWorker_DoWork;
            _backgroundWorker.RunWorkerCompleted += BackgroundWorker_RunWorkerCompleted;

            // The worker starts before the window exists on screen. Its ProgressChanged and
            // RunWorkerCompleted events are posted to the UI thread, so they are handled by
            // ShowDialog's message loop, after _progressWindow has been assigned.
            _backgroundWorker.RunWorkerAsync();

            // Blocks until the completion handler closes the window.
            ShowProgressWindow(windowTitle, false, facturen.Count);

            // Herlaad de facturen na de action
            // die worden in de progressbar verwijder en gedetached uit de context. 
            facturen = _dbContext.Facturen.Local.Where(f => facturen.Select(f2 => f2.ID).Contains(f.ID)).ToList();
            // Refreshes the invoices still tracked, and their entities, with store values winning.
            // This also throws away in-memory changes that a failed or cancelled run left unsaved.
            if (facturen.Count > 0)
            {
                _dbContext.Refresh(System.Data.Entity.Core.Objects.RefreshMode.StoreWins, facturen);
                _dbContext.Refresh(System.Data.Entity.Core.Objects.RefreshMode.StoreWins, facturen.Select(f => f.Entiteit).Distinct());
            }
            return _isCompletedSuccessfully;
        }

        /// <summary>
        /// ProgressPercentage carries the one-based invoice count, not a percentage; the window was
        /// built with the total count.
        /// </summary>
        private void BackgroundWorker_ProgressChanged(object sender, ProgressChangedEventArgs eventArgs)
        {
            _progressWindow.UpdateProgress(eventArgs.ProgressPercentage);
        }

        /// <summary>
        /// Runs on a pool thread. Cancellation is checked before each invoice, so the invoice in
        /// progress finishes. An exception from an action ends the loop and reaches the completion
        /// handler as Error.
        /// </summary>
        private void BackgroundWorker_DoWork(object sender, DoWorkEventArgs eventArgs)
        {
            for (int iRow = 0; iRow < _facturen.Count; iRow++)
            {
                if (_backgroundWorker.CancellationPending)
                {
                    eventArgs.Cancel = true;
                    return;
                }

                // Reported before the action. For example, three invoices report 1, 2 and 3.
                _backgroundWorker.ReportProgress(iRow + 1);

                _action.Invoke(_facturen[iRow]);
            }
        }

        /// <summary>
        /// Runs on the UI thread. On cancel nothing is saved and the result stays false.
        /// </summary>
        private void BackgroundWorker_RunWorkerCompleted(object sender, RunWorkerCompletedEventArgs eventArgs)
        {
            _backgroundWorker.ProgressChanged -= BackgroundWorker_ProgressChanged;
            _backgroundWorker.DoWork -= BackgroundWorker_DoWork;
            _backgroundWorker.RunWorkerCompleted -= BackgroundWorker_RunWorkerCompleted;
            _dbContext.Configuration.AutoDetectChangesEnabled = true;

            if (eventArgs.Cancelled)
            {
                return;
            }

            // An error from an action skips Save, so none of the run's changes are written.
            if (eventArgs.Error != null)
            {
                _progressWindow.Close();
                ShowError(eventArgs.Error);
                return;
            }

            // Read-only runs skip Save. A failing Save is shown through ShowError and leaves the
            // result false.
            if (_isUpdateAction)
            {
                try
                {
                    _dbContext.Save();
                }
                catch (Exception exception)
                {
                    _progressWindow.Close();
                    ShowError(exception);
                    return;
                }
            }

            // Set before Close, because closing lets ShowDialog return in VerwerkFacturen, which
            // then reads this flag.
            _isCompletedSuccessfully = true;
            _progressWindow.Close();
        }

        /// <summary>
        /// Picks the dialog by exception type, and the first match wins. A ServiceException shows
        /// only its message, and a DbEntityValidationException gets the validation dialog. A
        /// DbUpdateException whose inner inner exception is an SqlException of class 11 gets the
        /// fixed message about an invoice number that already exists. Anything else gets the
        /// generic error dialog.
        /// </summary>
        private static void ShowError(Exception exception)
        {
            if (exception == null)
            {
                throw new ArgumentNullException(nameof(exception));
            }

            var exceptionAsServiceException = exception as ServiceException;
            if (exceptionAsServiceException != null)
            {
                WindowService.Current.ShowErrorDialog(exceptionAsServiceException.Message);
                return;
            }

            var exceptionAsDbEntityValidationException = exception as DbEntityValidationException;
            if (exceptionAsDbEntityValidationException != null)
            {
                WindowService.Current.ShowValidationErrorDialog(exceptionAsDbEntityValidationException);
                return;
            }

            var exceptionAsUpdateException = exception as DbUpdateException;

            if (exceptionAsUpdateException != null && exceptionAsUpdateException.InnerException != null)
            {
                if (exceptionAsUpdateException.InnerException.InnerException is SqlException exceptionAsSqlException && exceptionAsSqlException.Class == 11)
                {
                    WindowService.Current.ShowMessageDialog("Het definitief maken van de facturen is niet gelukt. \r\n\r\nHet factuurnummer dat toegekend wordt, bestaat al.");
                    return;
                }
            }

            WindowService.Current.ShowErrorDialog(exception);
        }

        /// <summary>
        /// The window is modal and owned by the main window. The Canceled handler is attached only
        /// while the dialog is open.
        /// </summary>
        private void ShowProgressWindow(string windowTitle, bool isCancelEnabled, int count)
        {
            _progressWindow = new ProgressWindow(windowTitle, "Factuur", count)
            {
                Owner = WindowService.Current.MainWindow,
                IsCancelEnabled = isCancelEnabled
            };

            _progressWindow.Canceled += ProgressWindow_Canceled;
            _progressWindow.ShowDialog();
            _progressWindow.Canceled -= ProgressWindow_Canceled;
        }

        /// <summary>
        /// Only requests cancellation; the worker sees it before its next invoice.
        /// </summary>
        private void ProgressWindow_Canceled(object sender, EventArgs eventArgs)
        {
            _backgroundWorker.CancelAsync();
        }
    }
}
