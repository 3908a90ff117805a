Imports BRANODEX.Services.Common
Imports BRANODEX.Entities.Common
Imports BRANODEX.Entities.Flame
Imports BRANODEX.Services.Flame
Imports BRANODEX.Controls.Enumerations

Imports System.Windows
Imports System.Windows.Controls
Imports System.ServiceModel
Imports System.Windows.Controls.Primitives


Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow
    Inherits Window


    Private Sub CheckIndividueelDataElement(ByVal dt As DataTable, ByVal dRow As DataRow, ByVal sKolom As String, ByVal sOnderdeel As String)
        If dt.Columns(sKolom).DataType Is GetType(String) Then dRow(sKolom) = dRow(sKolom).ToString.Trim
        Dim sWaarde As String = dRow(sKolom).ToString
        If sWaarde = "" Then Exit Sub
        Dim sDefaultWaarde As String = String.Format("{0}", dt.Columns(sKolom).DefaultValue)
        If sDefaultWaarde = "0,00" And IsNumeric(sWaarde) Then 'met een komma gelden punten als 1000-en teken
            Dim c As New Double
            Dim culture = Globalization.CultureInfo.GetCultureInfo("nl-NL")
            ' Without a comma, a point is first turned into a decimal comma for nl-NL parsing; then a
            ' parsed result is written back with a comma, so "12.5" becomes "12,50". A value that
            ' does not parse is kept as it is.
            If Double.TryParse(If(sWaarde.Contains(","), sWaarde, Replace(sWaarde, ".", ",")), Globalization.NumberStyles.Any, culture, c) Then
                sWaarde = Replace(Format(c, "0.00"), ".", ",")
                dRow(sKolom) = sWaarde
            End If
        End If
        ' After rewriting, an amount equal to the "0,00" default counts as not filled in and is
        ' not checked.
        If sWaarde = sDefaultWaarde Then Exit Sub ' geen waarde ingevuld
        Dim sElementnaam As String = sKolom
        ' Previous-period columns use the same element's data type and description.
        sElementnaam = sElementnaam.Replace("VorigePeriode", "")
        Dim sDataType As String = PMfuncties.HaalDataTypeVanElement(sElementnaam)
        If sDataType = "" Then Exit Sub
        If CheckWaardeObvDataType(sWaarde, sDataType, False) = False Then
            Dim sOmschrijving As String = PMfuncties.HaalOmschrijvingVanElement(sElementnaam)
            ' The section name is added only before the first wrong value.
            If iTellerCheckData = 0 Then sTekstCheckData += Environment.NewLine & sOnderdeel
            sTekstCheckData += Environment.NewLine & IIf(sOmschrijving <> "", sOmschrijving, sElementnaam) & " | " & sWaarde & " | " & sDataType
            iTellerCheckData += 1
        End If
    End Sub


End Class
End Namespace
