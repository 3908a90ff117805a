using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;

namespace BRANODEX.Controls;

/// <summary>
/// Lets into a text box only the typed or pasted text that passes a rule of TextInputRules.
/// </summary>
internal static class InputFilter
{
    public static void Attach(TextBox textBox, Func<string, bool> isAllowed)
    {
        textBox.PreviewTextInput += (sender, e) => e.Handled = !isAllowed(e.Text);

        // A TextBox does not report the space through PreviewTextInput, so it is checked here.
        textBox.PreviewKeyDown += (sender, e) =>
        {
            if (e.Key == Key.Space && !isAllowed(" "))
            {
                e.Handled = true;
            }
        };

        // Pasted text is trimmed first; text that still breaks the rule is not pasted at all.
        DataObject.AddPastingHandler(textBox, (sender, e) =>
        {
            string pastedText = (e.SourceDataObject.GetData(DataFormats.UnicodeText) as string)?.Trim();
            e.CancelCommand();
            if (!string.IsNullOrEmpty(pastedText) && isAllowed(pastedText))
            {
                textBox.SelectedText = pastedText;
                textBox.CaretIndex = textBox.SelectionStart + textBox.SelectionLength;
            }
        });
    }
}
