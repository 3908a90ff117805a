/*
 * Ties a mail registration to one Outlook inspector window. The constructor stores the inspector
 * and subscribes to its Close event, and that event is passed on to OnClosing.
 * DisplayCustomTaskPane reads the inspector's current item as the mail item and hands both to the
 * base overload; if that throws, it shows an error dialog and calls Close. Dispose detaches the
 * Close handler again.
 */
using System;

using Microsoft.Office.Interop.Outlook;

using BRANODEX.CompositeControls;
using BRANODEX.ModelRegistratie;

namespace WelraLor.Office.Outlook2013
{
    public partial class InspectorMailItemRegistration : MailItemRegistration
    {
        private bool _disposed;

        public Inspector Inspector { get; }

        public InspectorMailItemRegistration(Entities dbContext, Inspector inspector)
            : base(dbContext)
        {
            // A null inspector throws here, before any handler is attached.
            Inspector = inspector ?? throw new ArgumentNullException(nameof(inspector));
            ((InspectorEvents_10_Event)Inspector).Close += Inspector_Close;
        }

        /// <summary>
        /// Toon het taakvenster van de addInn
        /// </summary>
        public override void DisplayCustomTaskPane()
        {
            try
            {
                // The `as` cast yields null instead of throwing when the current item is not a
                // MailItem.
                MailItem = Inspector.CurrentItem as MailItem;
                DisplayCustomTaskPane(MailItem, Inspector);
            }
            catch (System.Exception ex)
            {
                // ex.ToString() puts the full exception text, stack trace included, into the
                // dialog details.
                Show.Dialog.Error(LocalizationSource.Instance["ErrorMessage_InitializeRegistrationFailed"], ex.ToString(), true, null);
                Close();
            }
        }

        #region Eventhandling methods

        // When the e-mail windows is closed

        private void Inspector_Close()
        {
            OnClosing();
        }

        #endregion Eventhandling methods

        #region dispose

        protected override void Dispose(bool disposing)
        {
            // The handler is only detached on an explicit Dispose and only once; the finalizer
            // path leaves the COM event untouched.
            if (!_disposed && disposing)
            {
                ((InspectorEvents_10_Event)Inspector).Close -= Inspector_Close;
            }

            _disposed = true;
            base.Dispose(disposing);
        }

        /// <summary>
        /// The finalizer passes false, so only the base disposal runs.
        /// </summary>
        ~InspectorMailItemRegistration()
        {
            Dispose(false);
        }

        #endregion dispose
    }
}
