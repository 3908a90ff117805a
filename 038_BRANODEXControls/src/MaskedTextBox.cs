using System.Windows.Controls;

namespace BRANODEX.Controls;

/// <summary>
/// Text box for short codes such as a postcode, a licence plate or a panel height. Its callers set
/// no mask; they read and write Text as in a plain text box.
/// </summary>
public class MaskedTextBox : TextBox
{
}
