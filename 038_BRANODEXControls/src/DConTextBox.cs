using System.Windows.Controls;

namespace BRANODEX.Controls;

/// <summary>
/// Text box of the credit report forms; its callers use the standard TextBox members and look.
/// </summary>
public class DConTextBox : TextBox
{
}
