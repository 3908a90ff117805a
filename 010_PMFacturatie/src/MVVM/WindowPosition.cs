using System.Windows;

namespace PM_Facturatie.MVVM
{
    /// <summary>
    /// Placement of a dialog window, remembered per dialog type by DialogWindow.
    /// </summary>
    public class WindowPosition
    {
        public double Top { get; set; }
        public double Left { get; set; }
        public double Width { get; set; }
        public double Height { get; set; }
        public WindowState WindowState { get; set; }

        public WindowPosition(double top, double left, double width, double height, WindowState windowState)
        {
            Top = top;
            Left = left;
            Width = width;
            Height = height;
            WindowState = windowState;
        }
    }
}
