/*
 * Wraps Outlook's COM account collection and turns it into a list of mail addresses. The indexer
 * builds a new OutlookAccount wrapper on every access instead of caching one, so each caller owns
 * the wrapper it gets and must dispose it, as ToMailAddresses does with using. Disposing this
 * object releases only the collection's own COM object.
 */
using System;
using System.Collections.Generic;
using System.Net.Mail;
using OutlookLib = Microsoft.Office.Interop.Outlook;

namespace PM_Facturatie
{
    public class OutlookAccounts : IDisposable
    {
        private bool _disposed;

        public OutlookAccounts(OutlookApplication application, OutlookLib.Accounts accounts)
        {
            // Both arguments are required; a null fails here instead of at first use.
            Application = application ?? throw new ArgumentNullException(nameof(application));
            Accounts = accounts ?? throw new ArgumentNullException(nameof(accounts));
        }

        public OutlookApplication Application { get; }

        protected virtual OutlookLib.Accounts Accounts { get; }

        /// <summary>
        /// The index goes straight to the COM collection, so 0 is not a valid first index.
        /// </summary>
        public OutlookAccount this[int index] => new OutlookAccount(Application, Accounts[index]);

        public int Count => Accounts.Count;

        public List<MailAddress> ToMailAddresses()
        {
            var result = new List<MailAddress>();

            // Like the index for Accounts (starts from 1)
            for (var index = 1; index <= Count; index++)
            {
                // Disposing the wrapper releases its COM account and any CurrentUser wrapper
                // created below.
                using (var account = this[index])
                {
                    // An account with an SMTP address yields that address with its display name.
                    // Otherwise the current user's address is tried, and an account where that is
                    // also null is skipped, so the list can hold fewer entries than Count.
                    if (!string.IsNullOrEmpty(account.SmtpAddress))
                    {
                        // MailAddress throws FormatException for a malformed address, which ends
                        // the loop and propagates.
                        var mailAddress = new MailAddress(account.SmtpAddress, account.DisplayName);
                        result.Add(mailAddress);
                        continue;
                    }

                    var currentUser = account.CurrentUser;
                    var recipientMailAddress = currentUser.GetMailAddress();

                    if (recipientMailAddress != null)
                    {
                        result.Add(recipientMailAddress);
                    }
                }
            }

            return result;
        }

        protected virtual void Dispose(bool disposing)
        {
            if (_disposed)
            {
                return;
            }

            // There are no managed resources initiated within the class

            // Manual Cleanup
            if (Accounts != null)
            {
                if (System.Runtime.InteropServices.Marshal.IsComObject(Accounts)) System.Runtime.InteropServices.Marshal.ReleaseComObject(Accounts);
            }

            _disposed = true;
        }

        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        ~OutlookAccounts()
        {
            Dispose(false);
        }
    }
}
