using System.Windows.Controls;
using System.Windows.Input;

namespace BRANODEX.Controls;

/// <summary>
/// "Wijzigingen opslaan" button. It sends ApplicationCommands.Save, so the window that holds it
/// saves through a CommandBinding, and the button is disabled while nothing can save.
/// </summary>
public class btnOpslaanWijzigingen : Button
{
    public btnOpslaanWijzigingen()
    {
        Content = "Wijzigingen opslaan";
        Command = ApplicationCommands.Save;
    }
}
