/*
 * Keeps the current user's messages dated today in a bindable list, with totals for all, read and
 * unread ones, and re-queries the database once a minute through a DispatcherTimer. Refresh runs
 * each query in a short-lived context and replaces the list contents. It sets IsOpen when unread
 * messages exist and a message newer than the previous list head has appeared. MarkeerGelezen
 * writes the user's read flags for one message and then refreshes. The Heeft* flags are derived
 * from the counts, so the view model listens to its own PropertyChanged to announce them whenever
 * a count changes.
 */
using System;
using System.Linq;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data.Entity;
using System.Windows;
using System.Windows.Input;
using System.Windows.Threading;
using BRANODEX;
using BRANODEX.Configuration;
using BRANODEX.Domain;
using UserInterface.MVVM;

namespace UserInterface.ViewModels
{
	public class BerichtenVandaagViewModel : ObservableObject
	{
		#region Bound properties

        /// <summary>
        /// Filled only by Refresh, with the newest Datum first; the first item's ID is what Refresh
        /// uses to detect new arrivals.
        /// </summary>
        public ObservableCollection<Bericht> Berichten { get; } = new ObservableCollection<Bericht>();

        /// <summary>
        /// Set to true by Refresh only when new unread messages arrive, and back to false by
        /// CloseCommand.
        /// </summary>
        public bool IsOpen
        {
            get { return _open; }
            set { SetProperty(ref _open, value, "IsOpen"); }
        }

        /// <summary>
        /// Counts every unhandled message that has the user as main recipient, from any date; copy
        /// recipients are not counted.
        /// </summary>
        public int AantalOpenstaandeBerichten
        {
            get { return _aantalOpenstaandeBerichten; }
            set { SetProperty(ref _aantalOpenstaandeBerichten, value, "AantalOpenstaandeBerichten"); }
        }

        public int AantalBerichten
        {
            get { return _aantalBerichten; }
            set
            {
                SetProperty(ref _aantalBerichten, value, "AantalBerichten");
            }
        }

        /// <summary>
        /// Computed from AantalBerichten; its change notice comes from the PropertyChanged handler.
        /// </summary>
        public bool HeeftBerichten
        {
            get { return AantalBerichten > 0; }
        }

        public int AantalOngelezenBerichten
        {
            get { return _aantalOngelezenBerichten; }
            set
            {
                SetProperty(ref _aantalOngelezenBerichten, value, "AantalOngelezenBerichten");
            }
        }

        public bool HeeftOngelezenBerichten
        {
            get { return AantalOngelezenBerichten > 0; }
        }

        public int AantalGelezenBerichten
        {
            get { return _aantalGelezenBerichten; }
            set
            {
                SetProperty(ref _aantalGelezenBerichten, value, "AantalGelezenBerichten");
            }
        }

        public bool HeeftGelezenBerichten
        {
            get { return AantalGelezenBerichten > 0; }
        }

        public ICommand MarkeerGelezenCommand { get; }
        /// <summary>
        /// Marks one message read for every role the user holds on it, then refreshes; a null or
        /// non-message command parameter is ignored.
        /// </summary>
        private void MarkeerGelezen(Bericht bericht)
        {
            if (bericht == null)
            {
                return;
            }

            // The timer is stopped here and started again at the end, so the next automatic
            // refresh comes a full minute after this one; because the catch is empty, it is
            // restarted even when the save fails.
            _dispatcherTimer.Stop();

            try
            {
                var gebruikerId = ApplicationState.Current.Gebruiker.ID;
                using (var db = Entities.CreateDbContext(ConfigService.Current.SqlConnectionString))
                {
                    // The message comes from the untracked query in Refresh, so it is attached to
                    // this context before its flags are changed and saved.
                    db.Berichten.Attach(bericht);
                    bericht.ShouldValidateEntity = false;
                    // The three checks are independent: a user who is both recipient and CC1, for
                    // example, gets both IsGelezenVoor and IsGelezenCC1 set.
                    if (bericht.VoorID == gebruikerId)
                    {
                        bericht.IsGelezenVoor = true;
                    }
                    if (bericht.CC1ID == gebruikerId)
                    {
                        bericht.IsGelezenCC1 = true;
                    }
                    if (bericht.CC2ID == gebruikerId)
                    {
                        bericht.IsGelezenCC2 = true;
                    }

                    db.Save();
                }

                // Reloading replaces the list items, so the shown read state and the counts come
                // from the database, not from the attached object.
                Refresh();
            }
            catch
            {
            }

            _dispatcherTimer.Start();
        }

        public ICommand CloseCommand { get; }
        private void Close()
        {
            IsOpen = false;
        }
        private bool CanClose()
        {
            return IsOpen;
        }

		#endregion Bound properties

		#region Public methods

        public BerichtenVandaagViewModel()
        {
            // Subscribed before the first Refresh so that its count changes already raise the
            // Heeft* notices.
            PropertyChanged += BerichtenVandaagViewModel_PropertyChanged;

            MarkeerGelezenCommand = new RelayCommand(bericht => MarkeerGelezen(bericht as Bericht));
            CloseCommand = new RelayCommand(parameter => Close(), parameter => CanClose());

            _dispatcherTimer = new DispatcherTimer { Interval = TimeSpan.FromMinutes(1.0) };
            _dispatcherTimer.Tick += DispatcherTimer_Tick;

            // Loads once right away; the timer's first tick comes a minute later.
            Refresh();
            _dispatcherTimer.Start();
        }

		#endregion Public methods

		#region Private methods

        /// <summary>
        /// Rebuilds the counts and the list from the database; any exception is swallowed, leaving
        /// whatever had not been updated yet unchanged.
        /// </summary>
        private void Refresh()
        {
            try
            {
                // Today is the half-open range from midnight to the next midnight, so a message at
                // 00:00 tomorrow is excluded.
                var vandaag = DateTime.Today;
                var morgen = DateTime.Today.AddDays(1);
                var gebruikerId = ApplicationState.Current.Gebruiker.ID;
                using (var db = Entities.CreateDbContext(ConfigService.Current.SqlConnectionString))
                {
                    // Read before the list is cleared: the ID of the newest message from the
                    // previous load, or 0 when the list was empty.
                    var laatsteBerichtId = Berichten.FirstOrDefault()?.ID ?? 0;
                    AantalOpenstaandeBerichten = db.Berichten.Count(bericht => bericht.VoorID == gebruikerId && bericht.IsAfgehandeld == false);

                    // AsNoTracking with Include loads each message with its related items in one
                    // read, detached from this context, which is disposed at the end of the block.
                    var vandaagsBerichten = db.Berichten.AsNoTracking().Where(bericht => (bericht.Datum >= vandaag && bericht.Datum < morgen && (bericht.VoorID == gebruikerId || bericht.CC1ID == gebruikerId || bericht.CC2ID == gebruikerId)))
                        .Include(bericht => bericht.Actie)
                        .Include(bericht => bericht.Prioriteit)
                        .Include(bericht => bericht.Onderwerp)
                        .Include(bericht => bericht.Van)
                        .Include(bericht => bericht.Voor)
                        .Include(bericht => bericht.Relatie)
                        .OrderByDescending(bericht => bericht.Datum).ToArray();

                    AantalBerichten = vandaagsBerichten.Length;
                    // A message counts once as read when any role the user holds on it is marked
                    // read; with VoorID and CC2ID both the user and only IsGelezenCC2 true, it
                    // still counts as read.
                    AantalGelezenBerichten =
                        vandaagsBerichten.Count(bericht => (bericht.VoorID == gebruikerId && bericht.IsGelezenVoor == true) ||
                        (bericht.CC1ID == gebruikerId && bericht.IsGelezenCC1 == true) ||
                        (bericht.CC2ID == gebruikerId && bericht.IsGelezenCC2 == true));
                    // Example: 5 messages today with 3 read gives 2 unread.
                    AantalOngelezenBerichten = AantalBerichten - AantalGelezenBerichten;

                    Berichten.Clear();
                    foreach (var vandaagsBericht in vandaagsBerichten)
                    {
                        Berichten.Add(vandaagsBericht);
                    }

                    // First() cannot fail because an unread count above zero means the list is not
                    // empty. Example: previous head ID 120 and new head ID 125 opens the popup; a
                    // refresh that only changes read states keeps the head at 120 and leaves
                    // IsOpen as it was.
                    if (AantalOngelezenBerichten > 0 && Berichten.First().ID > laatsteBerichtId)
                    {
                        IsOpen = true;
                    }
                }
            }
            catch
            {
            }
        }

        /// <summary>
        /// Stop and Start around the refresh restart the interval, so ticks are a minute apart
        /// counted from the end of each refresh.
        /// </summary>
        private void DispatcherTimer_Tick(object sender, EventArgs eventArgs)
        {
            _dispatcherTimer.Stop();
            Refresh();
            _dispatcherTimer.Start();
        }

        /// <summary>
        /// Raises the derived Heeft* property for each count that changed; all other property names
        /// are ignored.
        /// </summary>
        private void BerichtenVandaagViewModel_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
        {
            switch (eventArgs.PropertyName)
            {
                case "AantalBerichten":
			        OnPropertyChanged("HeeftBerichten");
                    break;
                case "AantalOngelezenBerichten":
			        OnPropertyChanged("HeeftOngelezenBerichten");
                    break;
                case "AantalGelezenBerichten":
			        OnPropertyChanged("HeeftGelezenBerichten");
                    break;
            }
        }

		#endregion Private methods
    
		private readonly DispatcherTimer _dispatcherTimer;
        private bool _open;
        private int _aantalOpenstaandeBerichten;
        private int _aantalBerichten;
        private int _aantalOngelezenBerichten;
        private int _aantalGelezenBerichten;
    }
}
