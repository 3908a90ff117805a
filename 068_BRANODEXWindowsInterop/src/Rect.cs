/*
 * Holds a window rectangle filled by native code, as its four edge coordinates rather than a
 * position and size.
 */
namespace BRANODEX.Windows.Interop
{
  using System;
  using System.Runtime.InteropServices;
  
  /// <summary>
  /// Sequential layout keeps the fields in declared order, which the native call writes in.
  /// </summary>
  [StructLayout(LayoutKind.Sequential)]
  internal struct Rect
  {
    public Int32 Left;
    public Int32 Top;
    public Int32 Right;
    public Int32 Bottom;
  }
}
