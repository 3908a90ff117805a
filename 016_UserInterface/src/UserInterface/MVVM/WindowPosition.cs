/*
 * Holds a window's top and left coordinates, its width and height and its WindowState as plain
 * settable values, which the constructor sets all at once with no validation or clamping.
 */
using System.Windows;

namespace UserInterface.MVVM
{
    public class WindowPosition
    {
        //
        // Public properties
        //
        public double Top
        { 
            get; 
            set; 
        }
        public double Left
        {
            get;
            set;
        }
        public double Width
        {
            get;
            set;
        }
        public double Height
        {
            get;
            set;
        }
        /// <summary>
        /// This is the WPF enum, so a maximized or minimized state is kept alongside the
        /// coordinates.
        /// </summary>
        public WindowState WindowState
        {
            get;
            set;
        }
        
        //
        // Construction
        //
        public WindowPosition(double top, double left, double width, double height, WindowState windowState)
        {
            this.Top = top;
            this.Left = left;
            this.Width = width;
            this.Height = height;
            this.WindowState = windowState;
        }
    }
}
