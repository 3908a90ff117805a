namespace BRANODEX.Windows.Interop
{
  using System;
  using System.Runtime.InteropServices;

  /// <summary>
  /// The native SHFILEINFO that SHGetFileInfo fills.
  /// </summary>
  [StructLayout(LayoutKind.Sequential, CharSet = CharSet.Unicode)]
  internal struct ShFileInfo
  {
    public IntPtr IconHandle;
    public Int32 IconIndex;
    public UInt32 Attributes;
    [MarshalAs(UnmanagedType.ByValTStr, SizeConst = 260)]
    public String DisplayName;
    [MarshalAs(UnmanagedType.ByValTStr, SizeConst = 80)]
    public String TypeName;
  }
}
