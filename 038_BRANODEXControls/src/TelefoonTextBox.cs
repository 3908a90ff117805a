using System.Windows.Controls;

namespace BRANODEX.Controls;

/// <summary>
/// Text box for phone numbers: digits, spaces and + - ( ).
/// </summary>
public class TelefoonTextBox : TextBox
{
    public TelefoonTextBox()
    {
        InputFilter.Attach(this, TextInputRules.IsPhoneNumber);
    }
}
