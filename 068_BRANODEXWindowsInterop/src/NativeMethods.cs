namespace BRANODEX.Windows.Interop
{
  using System;
  using System.ComponentModel;
  using System.Runtime.InteropServices;

  /// <summary>
  /// The Win32 entry points behind User32, Shell32 and Gdi32.
  /// </summary>
  internal static class NativeMethods
  {
    [DllImport("user32.dll", CharSet = CharSet.Unicode, SetLastError = true)]
    internal static extern IntPtr FindWindow(String className, String windowName);

    [DllImport("user32.dll", SetLastError = true)]
    [return: MarshalAs(UnmanagedType.Bool)]
    internal static extern Boolean MoveWindow(IntPtr windowHandle, Int32 left, Int32 top, Int32 width, Int32 height, [MarshalAs(UnmanagedType.Bool)] Boolean redraw);

    [DllImport("user32.dll", EntryPoint = "GetWindowRect", SetLastError = true)]
    [return: MarshalAs(UnmanagedType.Bool)]
    internal static extern Boolean GetWindowRectangle(IntPtr windowHandle, out Rect rectangle);

    [DllImport("user32.dll", SetLastError = true)]
    [return: MarshalAs(UnmanagedType.Bool)]
    internal static extern Boolean DestroyIcon(IntPtr iconHandle);

    [DllImport("shell32.dll", EntryPoint = "SHGetFileInfoW", CharSet = CharSet.Unicode)]
    internal static extern IntPtr ShGetFileInfo(String path, UInt32 fileAttributes, ref ShFileInfo fileInfo, UInt32 sizeOfFileInfo, UInt32 flags);

    [DllImport("gdi32.dll", SetLastError = true)]
    [return: MarshalAs(UnmanagedType.Bool)]
    internal static extern Boolean DeleteObject(IntPtr objectHandle);

    internal static void ThrowExceptionOnError()
    {
      Int32 error = Marshal.GetLastWin32Error();

      if (error != 0)
      {
        throw new Win32Exception(error);
      }
    }
  }
}
