using System.Runtime.InteropServices;
using OutlookLib = Microsoft.Office.Interop.Outlook;

namespace PM_Facturatie
{
    public partial class OutlookApplication
    {
        /// <summary>
        /// Starts (or attaches to) Outlook through its application object.
        /// </summary>
        public OutlookApplication()
        {
            _application = new OutlookLib.Application();
        }

        /// <summary>
        /// Releases the session wrapper and the native application once; later calls, from Quit
        /// or the finalizer, do nothing.
        /// </summary>
        protected virtual void Dispose(bool disposing)
        {
            if (_disposed)
                return;

            if (disposing && _session != null)
            {
                _session.Dispose();
                _session = null;
            }

            if (Marshal.IsComObject(_application))
            {
                _ = Marshal.ReleaseComObject(_application);
            }

            _disposed = true;
        }
    }
}
