Imports System.Windows
Imports System.Windows.Controls

''' <summary>
''' TextBox for decimal amounts. While focused, the text has no group separators. On losing focus it
''' is shown in N format with DecimalCount decimals. Every text change is parsed into Value.
''' </summary>
Public Class DecimalTextBox
    Inherits TextBox

    Private decimalSeparator As String
    Private thousandSeparator As String

    #Region "Dependency properties"

    ''' <summary>
    ''' The DependencyProperty for the AcceptNegativeValues property.
    ''' </summary>
    Public Shared ReadOnly AcceptNegativeValuesProperty As DependencyProperty = DependencyProperty.Register("AcceptNegativeValues", GetType(Boolean), GetType(DecimalTextBox), New FrameworkPropertyMetadata(False))

    ''' <summary>
    ''' The DependencyProperty for the Value property.
    ''' </summary>
    Public Shared ReadOnly ValueProperty As DependencyProperty = DependencyProperty.Register("Value", GetType(Decimal), GetType(DecimalTextBox), New FrameworkPropertyMetadata(0D, FrameworkPropertyMetadataOptions.BindsTwoWayByDefault, AddressOf OnValueChanged))

    ''' <summary>
    ''' De Dependency property voor de DecimalCount property.
    ''' </summary>
    Public Shared ReadOnly DecimalCountProperty As DependencyProperty = DependencyProperty.Register("DecimalCount", GetType(Integer), GetType(DecimalTextBox), New FrameworkPropertyMetadata(2, FrameworkPropertyMetadataOptions.BindsTwoWayByDefault, AddressOf OnDecimalCountChanged))
    #End Region

    ''' <summary>
    ''' Flag die wordt gebruikt als we de waarde tijdens het synchroniseren wijzigen.
    ''' Hiermee voorkomen we dat de tekst tijdens het typen opnieuw wordt geformatteerd.
    ''' </summary>
    Private isSynchronizingValue As Boolean = False

    Public Sub New()
        DataObject.AddPastingHandler(Me, New DataObjectPastingEventHandler(AddressOf OnTextBoxPasting))

        AddHandler GotFocus, AddressOf DecimalTextBox_GotFocus
        AddHandler LostFocus, AddressOf DecimalTextBox_LostFocus

        ' Separators are read once, here. A culture change after construction is not picked up.
        decimalSeparator = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        thousandSeparator = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberGroupSeparator
    End Sub

    ''' <summary>
    ''' Gets or sets whether negative values are accepted.
    ''' </summary>
    Public Property AcceptNegativeValues() As Boolean
        Get
            Return CBool(GetValue(AcceptNegativeValuesProperty))
        End Get
        Set(ByVal value As Boolean)
            SetValue(AcceptNegativeValuesProperty, value)
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the decimal value.
    ''' </summary>
    Public Property Value() As Decimal
        Get
            Return CType(GetValue(ValueProperty), Decimal)
        End Get
        Set(ByVal value As Decimal)
            SetValue(ValueProperty, value)
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the number of decimals.
    ''' </summary>
    Public Property DecimalCount() As Integer
        Get
            Return CInt(GetValue(DecimalCountProperty))
        End Get
        Set(ByVal value As Integer)
            SetValue(DecimalCountProperty, value)
        End Set
    End Property

    ''' <summary>
    ''' Bij het krijgen van de focus worden de scheidingstekens voor duizendtallen verwijderd.
    ''' </summary>
    Sub DecimalTextBox_GotFocus(sender As Object, e As RoutedEventArgs)

        If Not Me.IsReadOnly Then
            ' Read before UnformatText, because setting Text resets the selection.
            Dim bSelectAll As Boolean = (Me.SelectionLength = Me.Text.Length)

            UnformatText()

            If bSelectAll Then
                Me.SelectAll()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Override van de OnTextChanged-event die ook bij Bindings de aanpassingen registreert.
    ''' </summary>
    Protected Overrides Sub OnTextChanged(e As TextChangedEventArgs)
        MyBase.OnTextChanged(e)

        ' Also runs when Text is set by FormatText, a binding or a paste, so Value follows every
        ' text change.
        UpdateValue()
    End Sub

    ''' <summary>
    ''' Bij het verlaten van het veld wordt de tekst geformatteerd voor de weergave.
    ''' </summary>
    Sub DecimalTextBox_LostFocus(sender As Object, e As RoutedEventArgs)
        FormatText()
    End Sub

    ''' <summary>
    ''' Wordt opgeroepen als er tekst wordt ingevoegd in de TextBox. 
    ''' Hier controleren we of het voorbeeld alleen numerieke waarden bevat. 
    ''' Is dit niet het geval, dan negeren we de invoer (markeer Handled als true).
    ''' </summary>
    Protected Overrides Sub OnPreviewTextInput(e As System.Windows.Input.TextCompositionEventArgs)
        ' Checks the text as it would be after the insertion: digits, separators, and a leading "-"
        ' only when AcceptNegativeValues is True.
        Dim newText As String = Me.Text.Remove(Me.SelectionStart, Me.SelectionLength).Insert(Me.SelectionStart, e.Text)
        If Not IsValidInput(newText) Then
            e.Handled = True
        Else
            MyBase.OnPreviewTextInput(e)
        End If
    End Sub

    ''' <summary>
    ''' Wordt opgeroepen als er op een knop wordt gedrukt. We negeren hier de spatie.
    ''' </summary>
    Protected Overrides Sub OnPreviewKeyDown(e As System.Windows.Input.KeyEventArgs)

        ' Space is blocked here because a TextBox does not report it through PreviewTextInput.
        If e.Key = System.Windows.Input.Key.Space Then
            e.Handled = True
        Else
            MyBase.OnPreviewKeyDown(e)
        End If
    End Sub

    ''' <summary>
    ''' Wordt opgeroepen wanneer er op een knop wordt gedrukt. We vangen hier de numerieke 
    ''' toets ([Del] op NumPad) op en vervangen deze met de decimal separator voor de
    ''' huidige cultuur. Het is afhankelijk van de cultuur of dit een komma of punt is.
    ''' </summary>
    Protected Overrides Sub OnKeyDown(e As System.Windows.Input.KeyEventArgs)
        If e.Key = System.Windows.Input.Key.Decimal Then
            e.Handled = True

            ' The separator is sent as a new text composition, so it passes through
            ' OnPreviewTextInput like typed text.
            System.Windows.Input.TextCompositionManager.StartComposition(New System.Windows.Input.TextComposition(System.Windows.Input.InputManager.Current, Me, decimalSeparator))
        End If

        MyBase.OnKeyDown(e)
    End Sub

    ''' <summary>
    ''' Wordt aangeroepen als er tekst wordt geplakt. Hier controleren we of de tekst
    ''' een decimaal getal is en zetten we deze in de tekstbox.
    ''' </summary>
    Private Sub OnTextBoxPasting(sender As Object, e As DataObjectPastingEventArgs)
        ' The default paste is always cancelled. Valid text then replaces the whole content
        ' instead of being inserted at the caret.
        e.CancelCommand()

        If e.SourceDataObject.GetDataPresent(DataFormats.Text, True) Then
            Dim pastedText As String = TryCast(e.SourceDataObject.GetData(DataFormats.Text), String)
            If IsValidInput(pastedText) Then
                Me.Text = pastedText
                UnformatText()
                Me.CaretIndex = Me.Text.Length
            End If
        End If
    End Sub

    ''' <summary>
    ''' De tekst wordt geformateerd voor de weergave.
    ''' </summary>
    Private Sub FormatText()

        ' Rounds away from zero, so 2.345 with DecimalCount 2 shows 2.35, not 2.34. In en-US,
        ' 1234.567 shows "1,234.57", and the TextChanged that follows sets Value to 1234.57.
        Dim roundedValue As Decimal = Math.Round(Me.Value, Me.DecimalCount, MidpointRounding.AwayFromZero)
        Dim format As String = String.Format("N{0}", Me.DecimalCount)
        Me.Text = roundedValue.ToString(format)
    End Sub

    ''' <summary>
    ''' De tekst wordt klaargezet voor bewerking (verwijderen van thousand separators).
    ''' </summary>
    Private Sub UnformatText()
        Me.Text = Me.Text.Replace(thousandSeparator, "")
    End Sub

    ''' <summary>
    ''' Zet de tekst-waarde over naar de Value voor de databinding.
    ''' </summary>
    Private Sub UpdateValue()

        Dim parsedValue As Decimal = ParseText()

        If Me.Value <> parsedValue Then
            ' Keeps OnValueChanged from calling FormatText, which would rewrite the text and move
            ' the caret on every keystroke.
            Me.isSynchronizingValue = True
            Me.Value = parsedValue
            Me.isSynchronizingValue = False
        End If
    End Sub

    ''' <summary>
    ''' Zet de tekst om in een Decimal zodat we deze op kunnen slaan.
    ''' </summary>
    Private Function ParseText() As Decimal
        Dim result As Decimal

        ' A failed parse leaves result at 0, so empty or invalid text sets Value to 0.
        Decimal.TryParse(Me.Text.Replace(thousandSeparator, ""), result)

        Return result
    End Function

    ''' <summary>
    ''' Controleert of de invoer bestaat uit cijfers (en 1 decimal separator).
    ''' </summary>
    Private Function IsValidInput(sText As String) As Boolean

        Dim result As Boolean

        ' Null or empty input counts as valid, so the user can delete all the text.
        If String.IsNullOrEmpty(sText) Then
            result = True
        Else
            If AcceptNegativeValues AndAlso sText.StartsWith("-") Then
                sText = sText.Substring(1)
            End If
            ' Verwijder thousand separator
            sText = sText.Replace(thousandSeparator, "")

            ' 1 decimal separator geldig
            If System.Text.RegularExpressions.Regex.Matches(sText, System.Text.RegularExpressions.Regex.Escape(decimalSeparator)).Cast(Of System.Text.RegularExpressions.Match)().Count() > 1 Then
                result = False
            Else
                ' Verwijder decimal separator
                sText = sText.Replace(decimalSeparator, "")

                result = sText.All(Function(c) Char.IsDigit(c))
            End If
        End If

        Return result
    End Function

    Private Shared Sub OnValueChanged(sender As DependencyObject, e As DependencyPropertyChangedEventArgs)
        Dim textBox As DecimalTextBox = TryCast(sender, DecimalTextBox)
        ' Skipped while UpdateValue writes Value, so only changes from outside reformat the text.
        If textBox IsNot Nothing AndAlso Not textBox.isSynchronizingValue Then
            textBox.FormatText()
        End If
    End Sub

    ''' <summary>
    ''' Wordt aangeroepen als de DecimalCount worden gewijzigd. We zorgen dat de 
    ''' tekst overeenkomen met het aantal cijfers achter de komma.
    ''' </summary>
    Private Shared Sub OnDecimalCountChanged(sender As DependencyObject, e As DependencyPropertyChangedEventArgs)
        Dim textBox As DecimalTextBox = TryCast(sender, DecimalTextBox)
        If textBox IsNot Nothing AndAlso Not textBox.isSynchronizingValue Then
            textBox.FormatText()
        End If
    End Sub

End Class
