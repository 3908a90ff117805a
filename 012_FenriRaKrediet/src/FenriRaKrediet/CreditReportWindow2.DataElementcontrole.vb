Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Windows
Imports BRANODEX

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow2
    Inherits Window
    Implements INotifyPropertyChanged

    Private Sub CheckIndividueelDataElement(ByVal dt As DataTable, ByVal dRow As DataRow, ByVal sKolom As String, ByVal sOnderdeel As String)
        ' toont eerste sOnderdeel die niet voldoet, de volgende ook maar alleen zonder tekst sOnderdeel

        If dt.Columns.Item(sKolom).DataType Is GetType(String) Then
            dRow(sKolom) = dRow(sKolom).ToString.Trim
        End If

        Dim sWaarde As String = dRow(sKolom).ToString
        If sWaarde = "" Then Exit Sub

        Dim sWaardeDefault As String = String.Format("{0}", dt.Columns.Item(sKolom).DefaultValue)   'in ms-access formatie het DefaultValue maar hier kijken we naar de DefaultValue bij invoer van een lege controle mask
        If sWaardeDefault = "0,00" And IsNumeric(sWaarde) Then
            Dim dWaarde As Double = 0
            Dim cultNL As System.Globalization.CultureInfo = CultureInfo.GetCultureInfo("nl-NL")
            ' Without a comma, dots become commas before the nl-NL parse, so "12.5" is read as 12,5
            ' and written back as "12,50". A value that does not parse is kept as it is.
            If Double.TryParse(If(sWaarde.Contains(","), sWaarde, Replace(sWaarde, ".", ",")), NumberStyles.Any, cultNL, dWaarde) Then
                sWaarde = Replace(Format(dWaarde, "0.00"), ".", ",")
                dRow(sKolom) = sWaarde
            End If
        End If
        ' Values equal to the column default, such as "0,00", are not checked.
        If sWaarde = sWaardeDefault Then Exit Sub

        Dim sValueMember As String = sKolom
        ' Columns ending in VorigePeriode look up the same data type and description as their base
        ' element.
        sValueMember = sValueMember.Replace("VorigePeriode", "")
        Dim sDataType As String = PMfuncties.HaalDataTypeVanElement(sValueMember)
        If sDataType = "" Then Exit Sub

        If CheckWaardeObvDataType(sWaarde, sDataType, False) = False Then
            Dim sOmschrijving As String = PMfuncties.HaalOmschrijvingVanElement(sValueMember)

            ' The section name is added only before the first failure, because the counter is not
            ' reset in this method.
            If iTellerCheckData = 0 Then
                sTekstCheckData &= Environment.NewLine & sOnderdeel
            End If
            sTekstCheckData += Environment.NewLine & IIf(sOmschrijving <> "", sOmschrijving, sValueMember) & " | " & sWaarde & " | " & sDataType
            iTellerCheckData += 1
        End If
    End Sub

End Class
End Namespace
