using System.Windows.Controls;

namespace BRANODEX.Controls;

/// <summary>
/// Combo box of the credit report forms; its callers use the standard ComboBox members and look.
/// </summary>
public class DConComboBox : ComboBox
{
}
