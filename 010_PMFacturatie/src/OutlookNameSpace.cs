/*
 * Wraps an Outlook interop namespace and exposes its accounts through a wrapper that is created on
 * first use and cached. Dispose releases that wrapper first, then the namespace COM object.
 */
using Microsoft.Office.Interop.Outlook;
using System;
using System.Runtime.InteropServices;

namespace PM_Facturatie
{
    /// <summary>
    /// 
    /// </summary>
    /// <see href="https://msdn.microsoft.com/en-us/library/microsoft.office.interop.outlook.namespace_members%28v=office.14%29.aspx"/>
    public class OutlookNameSpace : IDisposable
    {
        #region Fields

        /// <summary>
        /// Stays null until Accounts is first read. It is created from the namespace's account
        /// collection and disposed along with this object.
        /// </summary>
        private OutlookAccounts _accounts;

        #endregion

        #region Constructors and Destructors

        /// <summary>
        /// Initializes a new instance of the <see cref="OutlookNameSpace"/> class.
        /// </summary>
        /// <param name="application"></param>
        /// <param name="nameSpace"></param>
        public OutlookNameSpace(OutlookApplication application, NameSpace nameSpace)
        {
            // Both references are required. A null argument throws at construction.
            Application = application ?? throw new ArgumentNullException(nameof(application));
            NameSpace = nameSpace ?? throw new ArgumentNullException(nameof(nameSpace));
        }

        #endregion

        #region Properties

        /// <summary>
        /// 
        /// </summary>
        public OutlookApplication Application
        {
            get;
        }

        /// <summary>
        /// 
        /// </summary>
        protected virtual NameSpace NameSpace
        {
            get;
        }

        /// <summary>
        /// 
        /// </summary>
        /// <see href="https://msdn.microsoft.com/en-us/library/microsoft.office.interop.outlook._namespace.accounts.aspx"/>
        public OutlookAccounts Accounts => _accounts ?? (_accounts = new OutlookAccounts(Application, NameSpace.Accounts));

        #endregion

        #region Methods

        #region IDisposable Members

        private bool _disposed;

        /// <summary>
        /// Performs application-defined tasks associated with freeing, releasing, or resetting unmanaged resources.
        /// </summary>
        public void Dispose()
        {
            Dispose(disposing: true);
            GC.SuppressFinalize(this);
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="disposing"></param>
        protected virtual void Dispose(bool disposing)
        {
            if (_disposed)
            {
                return;
            }

            // The cached accounts wrapper is only disposed on an explicit Dispose, never from the
            // finalizer.
            if (disposing)
            {
                _accounts?.Dispose();
            }

            // The namespace COM object is released on both the Dispose and finalizer paths.
            if (NameSpace != null)
            {
                if (Marshal.IsComObject(NameSpace)) _ = Marshal.ReleaseComObject(NameSpace);
            }

            // Set after releasing, so any later call returns at the guard above.
            _disposed = true;
        }

        /// <summary>
        /// 
        /// </summary>
        ~OutlookNameSpace()
        {
            // Runs the release logic with disposing false, which skips the accounts wrapper.
            Dispose(disposing: false);
        }

        #endregion

        #endregion
    }
}
