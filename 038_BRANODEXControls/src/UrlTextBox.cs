using System.Windows.Controls;

namespace BRANODEX.Controls;

/// <summary>
/// Text box for a web address, which holds no white space.
/// </summary>
public class UrlTextBox : TextBox
{
    public UrlTextBox()
    {
        InputFilter.Attach(this, TextInputRules.IsAddress);
    }
}
