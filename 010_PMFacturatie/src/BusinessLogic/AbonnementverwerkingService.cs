/*
 * Runs one action over a list of subscription agreements on a BackgroundWorker while a modal
 * progress window blocks the calling thread, and builds subscription indexation on top of that.
 * Indexeren stores the label, clears earlier results and hands the per-agreement Indexeren step to
 * VerwerkAbonnementen, which fills abonnementIndexaties with the raise for each qualifying line;
 * nothing is saved during that pass. Only when the user confirms the summary dialog and then a
 * second question does SaveIndexatie add the raises to the lines and save. The worker, list,
 * action, flags and progress window live in fields shared by the event handlers, so one run must
 * finish before the next starts.
 */
namespace PM_Facturatie.BusinessLogic
{
    using System;
    using System.Collections.Generic;
    using System.ComponentModel;
    using System.Data.Entity;
    using System.Data.Entity.Validation;
    using System.Linq;
    using PM_Facturatie.MVVM;
    using PM_Facturatie.ViewModels;
    using PM_Facturatie.Windows;
    using BRANODEX.Facturatie.Domain;
    using BRANODEX;
    using BRANODEX.Facturatie.Domain.Extensions.Entities;

    public class AbonnementverwerkingService
    {
        #region Members

        private BackgroundWorker worker;
        private List<Factuurafspraak> abonnementen;
        private Action<Factuurafspraak> action;
        /// <summary>
        /// Decides whether OnRunWorkerCompleted saves the context after the loop; indexing passes
        /// false so nothing is stored before the user confirms.
        /// </summary>
        private bool isUpdateAction;
        /// <summary>
        /// Set to false before each run and to true only at the end of OnRunWorkerCompleted, so it
        /// stays false after a cancel, an error or a failed save.
        /// </summary>
        private bool isCompletedSuccessfully;
        /// <summary>
        /// Filled by each indexing step and cleared at the start of each Indexeren call, so a
        /// call only sees its own results.
        /// </summary>
        private List<AbonnementIndexatie> abonnementIndexaties = new List<AbonnementIndexatie>();

        /// <summary>
        /// Created per run by ShowProgressWindow; OnRunWorkerCompleted closes it, which lets the
        /// blocked ShowDialog call return.
        /// </summary>
        private ProgressWindow progressWindow;
        #endregion

        private readonly Entities dbContext;

        public AbonnementverwerkingService(Entities dbContext)
        {
            this.dbContext = dbContext;
        }

        /// <summary>
        /// Label of the running indexation: the per-agreement step reads its date and percentage,
        /// and SaveIndexatie links it to each changed agreement.
        /// </summary>
        Indexatielabel indexatielabel;

        public bool Indexeren(List<Factuurafspraak> abonnementen, Indexatielabel indexatielabel)
        {
            this.indexatielabel = indexatielabel;
            abonnementIndexaties.Clear();

            if (!CanIndexeren(abonnementen))
                return false;

            try
            {
                // Change detection stays off for the whole run, including the save after
                // confirmation, which is why SaveIndexatie marks PeriodiekBedrag as modified by
                // hand; the finally block turns it back on even when an exception escapes.
                dbContext.Configuration.AutoDetectChangesEnabled = false;

                // isUpdateAction is false, so the worker only computes raises and leaves saving to
                // the confirmation dialog below.
                if (VerwerkAbonnementen(abonnementen, Indexeren, false, "Abonnementen indexeren", true, "Weet u zeker dat u de abonnementen wilt indexeren?"))
                {
                    var vm = new AbonnementsindexatieConfirmViewModel(abonnementIndexaties);
                    bool result = false;

                    // The handler asks a second time before saving; declining leaves result false
                    // and nothing is written.
                    vm.DialogConfirmed += (sender2, e2) =>
                        {
                            if (WindowService.Current.ShowConfirmationDialog("Weet u zeker dat u de indexatie door wilt voeren?") != true)
                                return;

                            SaveIndexatie();
                            result = true;
                        };

                    // ShowDialog blocks until the dialog closes, so result already holds the
                    // outcome of the handler when it is returned.
                    WindowService.Current.ShowDialog(vm);

                    return result;
                }
                else
                    return false;
            }
            finally
            {
                dbContext.Configuration.AutoDetectChangesEnabled = true;
            }
        }

        private void SaveIndexatie()
        {
            // Agreements without qualifying lines have an empty entry and get no label link.
            foreach (var item in abonnementIndexaties.Where(a => a.RegelIndexaties.Any()))
            {
                var afspraakindexlabel = new FactuurafspraakIndexatielabel()
                {
                    Afspraak = item.Abonnement,
                    Indexatielabel = indexatielabel,
                };

                dbContext.FactuurafspraakIndexatielabels.Add(afspraakindexlabel);

                foreach (var regelIndexatie in item.RegelIndexaties)
                {
                    var abonnementregel = regelIndexatie.Key;

                    // The stored value is the raise, not the new amount: 123.45 plus a raise of
                    // 3.09 becomes 126.54.
                    abonnementregel.PeriodiekBedrag += regelIndexatie.Value;

                    // Needed because automatic change detection is off while this runs; without it
                    // the new amount would not be sent to the database.
                    dbContext.Entry(abonnementregel).Property("PeriodiekBedrag").IsModified = true;
                }
            }

            try
            {
                // Errors from saving are shown to the user here and are not passed on to the
                // caller.
                dbContext.Save();
            }
            catch (Exception exception)
            {
                ShowError(exception);
            }
        }

        private bool CanIndexeren(List<Factuurafspraak> abonnementen)
        {
            if (abonnementen == null || abonnementen.Any() == false)
                return false;

            return true;
        }

        private void Indexeren(Factuurafspraak abonnement)
        {
            // Without a label there is no date or percentage, so no entry is added for this
            // agreement.
            if (indexatielabel == null)
                return;

            AbonnementIndexatie abonnementIndexatie = new AbonnementIndexatie(abonnement);
            abonnementIndexaties.Add(abonnementIndexatie);

            // Only active lines with no end date or an end date after the label date are indexed;
            // ordering by article sequence number and then start date fixes the order of the
            // entries.
            var dbAbonnementregels = dbContext
                .Abonnementregels
                .Where(a => a.AfspraakID == abonnement.ID && a.IsActief)
                .Where(a => a.Einddatum == null || a.Einddatum > indexatielabel.Datum.Value)
                .Include(a => a.Artikel)
                .OrderBy(a => a.Artikel.Volgnummer)
                .ThenBy(r => r.Startdatum)
                .ToList();

            foreach (var abonnementregel in dbAbonnementregels.ToList())
            {
                // Raise = percentage × amount / 100, rounded to cents with halves away from zero:
                // 2.5 % of 123.45 is 3.08625, stored as 3.09. Assigning by key keeps a single
                // raise per line.
                abonnementIndexatie.RegelIndexaties[abonnementregel] = Math.Round(indexatielabel.Percentage * abonnementregel.PeriodiekBedrag / 100, 2, MidpointRounding.AwayFromZero);
            }
        }

        /// <summary>
        /// Verwerkt (bewaart, valideert, etc.) een lijst met abonnementen.
        /// </summary>
        /// <param name="abonnementen">De abonnementen die verwerkt moeten worden.</param>
        /// <param name="action">De te verrichten actie op de abonnementen.</param>
        /// <param name="isUpdateAction">Een waarde die bepaalt of de te verrichten actie een UPDATE actie betreft. Dit is van belang om na het verwerken van de actie op alle geselecteerde abonnementen te bepalen of een save van de wijzigingen noodzakelijk is.</param>
        /// <param name="windowTitle">De titel van het venster waar de voortgang van de verwerking zichtbaar gemaakt wordt.</param>
        /// <param name="isCancelEnabled">Een waarde die bepaalt of de verwerking geannuleerd mag worden.</param>
        /// <param name="confirmation">Een bevestigingsbericht dat aan de gebruiker getoond moet worden wordt. Indien <c>null</c> dan wordt de gebruiker niet om een bevestiging gevraagd.</param>
        /// <returns><c>true</c> indien de verwerking geslaagd is, anders <c>false</c>.</returns>
        private bool VerwerkAbonnementen(List<Factuurafspraak> abonnementen, Action<Factuurafspraak> action, bool isUpdateAction, string windowTitle, bool isCancelEnabled, string confirmation)
        {
            // Kept in fields because OnDoWork and OnRunWorkerCompleted read them instead of taking
            // parameters.
            this.abonnementen = abonnementen;
            this.action = action;
            this.isUpdateAction = isUpdateAction;

            if (abonnementen == null || abonnementen.Any() == false)
                return false;

            // A null or blank confirmation skips the question; answering no or closing the dialog
            // stops before any work starts.
            if (string.IsNullOrWhiteSpace(confirmation) == false)
            {
                if (WindowService.Current.ShowConfirmationDialog(confirmation) != true)
                    return false;
            }
            isCompletedSuccessfully = false;
            worker = new BackgroundWorker { WorkerReportsProgress = true, WorkerSupportsCancellation = true };
            worker.ProgressChanged += OnProgressChanged;
            worker.DoWork += OnDoWork;
            worker.RunWorkerCompleted += OnRunWorkerCompleted;
            // The worker starts before the progress window is shown; ShowDialog then blocks this
            // method until OnRunWorkerCompleted closes the window.
            worker.RunWorkerAsync();
            ShowProgressWindow(windowTitle, false, abonnementen.Count);
            // Read only after the window has closed, so the completion handler has already set the
            // flag.
            return isCompletedSuccessfully;
        }

        private void OnProgressChanged(object sender, ProgressChangedEventArgs e)
        {
            progressWindow.UpdateProgress(e.ProgressPercentage);
        }

        private void OnDoWork(object sender, DoWorkEventArgs e)
        {
            for (int i = 0; i < this.abonnementen.Count; i++)
            {
                // Cancellation is checked before each item, so an item already being processed
                // always finishes.
                if (worker.CancellationPending)
                {
                    e.Cancel = true;
                    break;
                }
                // Reports the 1-based position of the item, not a percentage; the progress window
                // was given the total count.
                worker.ReportProgress(i + 1);
                // Runs on the worker thread; an exception ends the loop and reaches
                // OnRunWorkerCompleted as e.Error.
                action.Invoke(this.abonnementen[i]);
            }
        }

        private void OnRunWorkerCompleted(object sender, RunWorkerCompletedEventArgs e)
        {
            // Handlers are removed so the finished worker keeps no references to this service.
            worker.ProgressChanged -= OnProgressChanged;
            worker.DoWork -= OnDoWork;
            worker.RunWorkerCompleted -= OnRunWorkerCompleted;

            // After a cancel the flag stays false and nothing is saved.
            if (e.Cancelled)
                return;

            if (e.Error != null)
            {
                progressWindow.Close();
                ShowError(e.Error);
                return;
            }

            if (isUpdateAction)
            {
                try
                {
                    dbContext.Save();
                }
                catch (Exception exception)
                {
                    progressWindow.Close();
                    ShowError(exception);
                    return;
                }

            }
            isCompletedSuccessfully = true;
            progressWindow.Close();
        }

        private void ShowError(Exception exception)
        {
            if (exception == null)
                return;

            // A ServiceException shows only its message, validation errors get the dedicated
            // dialog and any other exception is shown whole.
            if (exception is ServiceException)
                WindowService.Current.ShowErrorDialog(exception.Message);
            else if (exception is DbEntityValidationException)
                WindowService.Current.ShowValidationErrorDialog(exception as DbEntityValidationException);
            else
                WindowService.Current.ShowErrorDialog(exception);

        }

        private void ShowProgressWindow(string windowTitle, bool isCancelEnabled, int count)
        {
            progressWindow = new ProgressWindow(windowTitle, "Abonnement", count) { Owner = WindowService.Current.MainWindow, IsCancelEnabled = isCancelEnabled };
            progressWindow.Canceled += OnProgressWindowCanceled;
            // Modal: returns only when the window closes, after which the cancel handler is
            // detached.
            progressWindow.ShowDialog();
            progressWindow.Canceled -= OnProgressWindowCanceled;
        }

        private void OnProgressWindowCanceled(object sender, EventArgs e)
        {
            // Only requests cancellation; OnDoWork stops before the next item.
            worker.CancelAsync();
        }
    }
}
