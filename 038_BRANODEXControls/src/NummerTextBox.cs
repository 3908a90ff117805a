using System.Windows.Controls;

namespace BRANODEX.Controls;

/// <summary>
/// Text box for numbers written as digits only, such as a BSN or KvK number.
/// </summary>
public class NummerTextBox : TextBox
{
    public NummerTextBox()
    {
        InputFilter.Attach(this, TextInputRules.IsNumber);
    }
}
