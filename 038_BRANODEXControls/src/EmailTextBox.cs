using System.Windows.Controls;

namespace BRANODEX.Controls;

/// <summary>
/// Text box for an e-mail address, which holds no white space.
/// </summary>
public class EmailTextBox : TextBox
{
    public EmailTextBox()
    {
        InputFilter.Attach(this, TextInputRules.IsAddress);
    }
}
