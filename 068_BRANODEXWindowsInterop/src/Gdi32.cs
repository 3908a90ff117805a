/*
 * Wraps the native call that deletes a graphics object. A zero handle is rejected up front, and a
 * false native result is passed to ThrowExceptionOnError.
 */
namespace BRANODEX.Windows.Interop
{
  using System;
  
  public class Gdi32
  {
    #region Public Static Methods

    public static Boolean DeleteObject(
      IntPtr objectHandle)
    {
      if (objectHandle == IntPtr.Zero)
      {
        throw new ArgumentNullException("objectHandle");
      }

      Boolean result = NativeMethods.DeleteObject(objectHandle);

      if (!result)
      {
        NativeMethods.ThrowExceptionOnError();
      }
      
      return result;
    }

    #endregion
  }
}
