using System.Windows.Input;

namespace UserInterface.MVVM
{
    /// <summary>
    /// A button of the main window's toolbar for the current screen.
    /// </summary>
    public class ToolBarMenuItem
    {
        public ICommand Command { get; set; }

        public string ToolTip { get; set; }

        public string Image { get; set; }
    }
}
