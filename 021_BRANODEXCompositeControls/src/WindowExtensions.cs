/*
 * Adapts a WPF Window to the Windows Forms IWin32Window interface for Forms APIs that take one.
 * The handle comes from WindowInteropHelper. Win32Window rejects a zero handle, which is returned
 * before the window's native window exists.
 */
using System;
using System.Windows;
using System.Windows.Forms;
using System.Windows.Interop;

namespace BRANODEX.CompositeControls
{
    public static class WindowExtensions
    {
        public static IntPtr GetHandle(this Window window)
        {
            if (window == null) { throw new ArgumentNullException("window"); }

            var helper = new WindowInteropHelper(window);

            return helper.Handle;
        }

        public static System.Windows.Forms.IWin32Window GetWin32Window(this Window window)
        {
            return new Win32Window(GetHandle(window));
        }

        private class Win32Window : System.Windows.Forms.IWin32Window
        {
            public Win32Window(IntPtr handle)
            {
                if (handle == IntPtr.Zero) { throw new ArgumentNullException("handle"); }

                Handle = handle;
            }

            public IntPtr Handle { get; }
        }
    }
}
