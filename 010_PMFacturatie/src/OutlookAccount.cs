/*
 * Wraps one Outlook COM account, exposing its display name and SMTP address and building a
 * recipient wrapper for its current user on first use. Disposal follows the dispose pattern: an
 * explicit Dispose also disposes the cached recipient wrapper, while both the explicit and
 * finalizer paths release the underlying COM account at most once.
 */
using System;
using System.Net.Mail;
using OutlookLib = Microsoft.Office.Interop.Outlook;

namespace PM_Facturatie
{
    public class OutlookAccount : IDisposable
    {
        private OutlookRecipient _currentUser;
        private bool _disposed;

        public OutlookAccount(OutlookApplication application, OutlookLib.Account account)
        {
            Application = application;
            Account = account;
        }

        public OutlookApplication Application { get; }

        protected virtual OutlookLib.Account Account { get; }

        public string DisplayName => Account.DisplayName;

        public string SmtpAddress => Account.SmtpAddress;

        /// <summary>
        /// Created on first read and cached, so later reads return the same wrapper, which
        /// Dispose(true) then disposes.
        /// </summary>
        public OutlookRecipient CurrentUser => _currentUser ?? (_currentUser = new OutlookRecipient(Application, Account.CurrentUser));

        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        protected virtual void Dispose(bool disposing)
        {
            // Prevents a second ReleaseComObject call when both Dispose and the finalizer run, or
            // when Dispose is called twice.
            if (_disposed)
            {
                return;
            }

            if (disposing)
            {
                _currentUser?.Dispose();
            }

            // Manual Cleanup
            if (Account != null)
            {
                // The IsComObject check keeps ReleaseComObject from throwing when a subclass
                // overrides Account with a non-COM object.
                if (System.Runtime.InteropServices.Marshal.IsComObject(Account)) System.Runtime.InteropServices.Marshal.ReleaseComObject(Account);
            }

            _disposed = true;
        }

        ~OutlookAccount()
        {
            Dispose(false);
        }
    }
}
