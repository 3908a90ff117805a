/*
 * Wraps native window and icon calls. Each method checks its handle and result and sends failures
 * to ThrowExceptionOnError. Rectangles are converted between native edges and System.Drawing
 * position-and-size form.
 */
namespace BRANODEX.Windows.Interop
{
  using System;
  using System.Drawing;

  public class User32
  {
    #region Public Static Methods

    public static IntPtr FindWindow(
      String className,
      String windowName)
    {
      // A zero result means no window matched. It goes to ThrowExceptionOnError, and zero is
      // returned if that call does not throw.
      IntPtr result = NativeMethods.FindWindow(className, windowName);

      if (result == IntPtr.Zero)
      {
        NativeMethods.ThrowExceptionOnError();
      }

      return result;
    }

    public static Boolean MoveWindow(
      IntPtr  windowHandle,
      Int32   left,
      Int32   top,
      Int32   width,
      Int32   height,
      Boolean redraw)
    {
      if (windowHandle == IntPtr.Zero)
      {
        throw new ArgumentNullException("windowHandle");
      }

      Boolean result = NativeMethods.MoveWindow(windowHandle, left, top, width, height, redraw);

      if (!result)
      {
        NativeMethods.ThrowExceptionOnError();
      }
      
      return result;
    }

    public static Boolean MoveWindow(
      IntPtr    windowHandle,
      Rectangle rectangle,
      Boolean   redraw)
    {
      // Rectangle already carries Left, Top, Width and Height, which map directly onto the
      // position-and-size overload.
      return User32.MoveWindow(windowHandle, rectangle.Left, rectangle.Top, rectangle.Width, rectangle.Height, redraw);
    }

    public static Rectangle GetWindowRectangle(
      IntPtr windowHandle)
    {
      if (windowHandle == IntPtr.Zero)
      {
        throw new ArgumentNullException("windowHandle");
      }
      if (!NativeMethods.GetWindowRectangle(windowHandle, out Rect windowRectangle))
      {
        NativeMethods.ThrowExceptionOnError();

        // Reached only when ThrowExceptionOnError returns without throwing.
        return Rectangle.Empty;
      }

      // The native struct stores edges, so size comes from differences. For example, Left 10 and
      // Right 110 give width 100.
      return new Rectangle(windowRectangle.Left, windowRectangle.Top, (windowRectangle.Right - windowRectangle.Left), (windowRectangle.Bottom - windowRectangle.Top));
    }

    
    public static Boolean DestroyIcon(
      IntPtr iconHandle)
    {
      // Shell32.GetFileIcon calls this to free the native icon after cloning it.
      if (iconHandle == IntPtr.Zero) 
      {
        throw new ArgumentNullException("iconHandle");
      }

      Boolean result = NativeMethods.DestroyIcon(iconHandle);

      if (!result)
      {
        NativeMethods.ThrowExceptionOnError();
      }
      
      return result;
    }

    #endregion
  }
}
