using System.Globalization;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;

namespace BRANODEX.Controls;

/// <summary>
/// TextBox for decimal amounts. While focused, the text has no group separators. On losing focus it
/// is shown in N format with DecimalCount decimals. Every text change is parsed into Value.
/// </summary>
public class DecimalTextBox : TextBox
{
    private readonly string decimalSeparator;
    private readonly string thousandSeparator;

    #region Dependency properties

    /// <summary>
    /// The DependencyProperty for the AcceptNegativeValues property.
    /// </summary>
    public static readonly DependencyProperty AcceptNegativeValuesProperty = DependencyProperty.Register("AcceptNegativeValues", typeof(bool), typeof(DecimalTextBox), new FrameworkPropertyMetadata(false));

    /// <summary>
    /// The DependencyProperty for the Value property.
    /// </summary>
    public static readonly DependencyProperty ValueProperty = DependencyProperty.Register("Value", typeof(decimal), typeof(DecimalTextBox), new FrameworkPropertyMetadata(0m, FrameworkPropertyMetadataOptions.BindsTwoWayByDefault, OnValueChanged));

    /// <summary>
    /// De Dependency property voor de DecimalCount property.
    /// </summary>
    public static readonly DependencyProperty DecimalCountProperty = DependencyProperty.Register("DecimalCount", typeof(int), typeof(DecimalTextBox), new FrameworkPropertyMetadata(2, FrameworkPropertyMetadataOptions.BindsTwoWayByDefault, OnDecimalCountChanged));

    #endregion

    /// <summary>
    /// Flag die wordt gebruikt als we de waarde tijdens het synchroniseren wijzigen.
    /// Hiermee voorkomen we dat de tekst tijdens het typen opnieuw wordt geformatteerd.
    /// </summary>
    private bool isSynchronizingValue;

    public DecimalTextBox()
    {
        DataObject.AddPastingHandler(this, OnTextBoxPasting);

        GotFocus += DecimalTextBox_GotFocus;
        LostFocus += DecimalTextBox_LostFocus;

        // Separators are read once, here. A culture change after construction is not picked up.
        decimalSeparator = CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator;
        thousandSeparator = CultureInfo.CurrentCulture.NumberFormat.NumberGroupSeparator;
    }

    /// <summary>
    /// Gets or sets whether negative values are accepted.
    /// </summary>
    public bool AcceptNegativeValues
    {
        get => (bool)GetValue(AcceptNegativeValuesProperty);
        set => SetValue(AcceptNegativeValuesProperty, value);
    }

    /// <summary>
    /// Gets or sets the decimal value.
    /// </summary>
    public decimal Value
    {
        get => (decimal)GetValue(ValueProperty);
        set => SetValue(ValueProperty, value);
    }

    /// <summary>
    /// Gets or sets the number of decimals.
    /// </summary>
    public int DecimalCount
    {
        get => (int)GetValue(DecimalCountProperty);
        set => SetValue(DecimalCountProperty, value);
    }

    /// <summary>
    /// Bij het krijgen van de focus worden de scheidingstekens voor duizendtallen verwijderd.
    /// </summary>
    private void DecimalTextBox_GotFocus(object sender, RoutedEventArgs e)
    {
        if (!IsReadOnly)
        {
            // Read before UnformatText, because setting Text resets the selection.
            bool selectAll = SelectionLength == Text.Length;

            UnformatText();

            if (selectAll)
            {
                SelectAll();
            }
        }
    }

    /// <summary>
    /// Override van de OnTextChanged-event die ook bij Bindings de aanpassingen registreert.
    /// </summary>
    protected override void OnTextChanged(TextChangedEventArgs e)
    {
        base.OnTextChanged(e);

        // Also runs when Text is set by FormatText, a binding or a paste, so Value follows every
        // text change.
        UpdateValue();
    }

    /// <summary>
    /// Bij het verlaten van het veld wordt de tekst geformatteerd voor de weergave.
    /// </summary>
    private void DecimalTextBox_LostFocus(object sender, RoutedEventArgs e)
    {
        FormatText();
    }

    /// <summary>
    /// Wordt opgeroepen als er tekst wordt ingevoegd in de TextBox. Is de invoer niet numeriek,
    /// dan negeren we de invoer (markeer Handled als true).
    /// </summary>
    protected override void OnPreviewTextInput(TextCompositionEventArgs e)
    {
        // Checks the text as it would be after the insertion: digits, separators, and a leading "-"
        // only when AcceptNegativeValues is true.
        string newText = Text.Remove(SelectionStart, SelectionLength).Insert(SelectionStart, e.Text);
        if (!DecimalText.IsValidInput(newText, decimalSeparator, thousandSeparator, AcceptNegativeValues))
        {
            e.Handled = true;
        }
        else
        {
            base.OnPreviewTextInput(e);
        }
    }

    /// <summary>
    /// Wordt opgeroepen als er op een knop wordt gedrukt. We negeren hier de spatie.
    /// </summary>
    protected override void OnPreviewKeyDown(KeyEventArgs e)
    {
        // Space is blocked here because a TextBox does not report it through PreviewTextInput.
        if (e.Key == Key.Space)
        {
            e.Handled = true;
        }
        else
        {
            base.OnPreviewKeyDown(e);
        }
    }

    /// <summary>
    /// De [Del]-toets op het NumPad wordt vervangen door het decimaalteken van de huidige cultuur
    /// (komma of punt).
    /// </summary>
    protected override void OnKeyDown(KeyEventArgs e)
    {
        if (e.Key == Key.Decimal)
        {
            e.Handled = true;

            // The separator is sent as a new text composition, so it passes through
            // OnPreviewTextInput like typed text.
            TextCompositionManager.StartComposition(new TextComposition(InputManager.Current, this, decimalSeparator));
        }

        base.OnKeyDown(e);
    }

    /// <summary>
    /// Wordt aangeroepen als er tekst wordt geplakt. Is de tekst een decimaal getal, dan komt die
    /// in de tekstbox.
    /// </summary>
    private void OnTextBoxPasting(object sender, DataObjectPastingEventArgs e)
    {
        // The default paste is always cancelled. Valid text then replaces the whole content
        // instead of being inserted at the caret.
        e.CancelCommand();

        if (e.SourceDataObject.GetDataPresent(DataFormats.Text, true))
        {
            string pastedText = e.SourceDataObject.GetData(DataFormats.Text) as string;
            if (DecimalText.IsValidInput(pastedText, decimalSeparator, thousandSeparator, AcceptNegativeValues))
            {
                Text = pastedText;
                UnformatText();
                CaretIndex = Text.Length;
            }
        }
    }

    /// <summary>
    /// De tekst wordt geformateerd voor de weergave.
    /// </summary>
    private void FormatText()
    {
        Text = DecimalText.Format(Value, DecimalCount);
    }

    /// <summary>
    /// De tekst wordt klaargezet voor bewerking (verwijderen van thousand separators).
    /// </summary>
    private void UnformatText()
    {
        Text = Text.Replace(thousandSeparator, "");
    }

    /// <summary>
    /// Zet de tekst-waarde over naar de Value voor de databinding.
    /// </summary>
    private void UpdateValue()
    {
        decimal parsedValue = DecimalText.Parse(Text, thousandSeparator);

        if (Value != parsedValue)
        {
            // Keeps OnValueChanged from calling FormatText, which would rewrite the text and move
            // the caret on every keystroke.
            isSynchronizingValue = true;
            Value = parsedValue;
            isSynchronizingValue = false;
        }
    }

    private static void OnValueChanged(DependencyObject sender, DependencyPropertyChangedEventArgs e)
    {
        // Skipped while UpdateValue writes Value, so only changes from outside reformat the text.
        if (sender is DecimalTextBox textBox && !textBox.isSynchronizingValue)
        {
            textBox.FormatText();
        }
    }

    /// <summary>
    /// Wordt aangeroepen als de DecimalCount wordt gewijzigd: de tekst krijgt dan het nieuwe aantal
    /// cijfers achter de komma.
    /// </summary>
    private static void OnDecimalCountChanged(DependencyObject sender, DependencyPropertyChangedEventArgs e)
    {
        if (sender is DecimalTextBox textBox && !textBox.isSynchronizingValue)
        {
            textBox.FormatText();
        }
    }
}
