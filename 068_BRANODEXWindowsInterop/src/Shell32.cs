/*
 * Gets the shell's icon for a file path as a managed Icon. A native file-info lookup fills a
 * struct with an icon handle. That handle is cloned into an Icon the caller owns, then released
 * through User32.DestroyIcon.
 */
namespace BRANODEX.Windows.Interop
{
  using System;
  using System.Drawing;
  using System.Runtime.InteropServices;

  public static class Shell32
  {
    #region Public Static Methods

    public static Icon GetFileIcon(
      String path)
    {
      if (String.IsNullOrEmpty(path))
      {
        throw new ArgumentNullException("path");
      }

      ShFileInfo shFileInfo = new ShFileInfo()
                              {
                                IconHandle  = IntPtr.Zero,
                                IconIndex   = 0,
                                Attributes  = 0,
                                DisplayName = String.Empty,
                                TypeName    = String.Empty
                              };

      // The native call is given the struct's marshaled size so it knows how many bytes it may
      // write into shFileInfo.
      UInt32 sizeOfShellDataStruct = (UInt32)Marshal.SizeOf(shFileInfo);
      UInt32 flags                 = 0x0111;

      NativeMethods.ShGetFileInfo(
        path,
        0x0100,
        ref shFileInfo,
        sizeOfShellDataStruct,
        flags);

      // The clone is taken before DestroyIcon runs because an Icon from FromHandle does not own
      // the handle. Only the clone stays usable once the native icon is freed.
      Icon result = (Icon)Icon.FromHandle(shFileInfo.IconHandle).Clone();

      User32.DestroyIcon(shFileInfo.IconHandle);

      return result;
    }

    #endregion
  }
}
