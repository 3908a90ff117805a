' Validates one cell of a DataRow and builds up a report of invalid values. String cells are
' trimmed, and numeric cells in columns whose default is "0,00" are rewritten in Dutch two-decimal
' form. Any other non-empty value that differs from its column default is checked against the data
' type looked up for its element. Each failure is appended to text kept in fields that persist
' across calls, so repeated calls add to one report.
Imports BRANODEX.Services.DataService
Imports PM_CalnoTec.PMService
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.ServiceModel
Imports BRANODEX.CompositeControls

Namespace PM_CalnoTec
Partial Public Class CreditReportWindow
    Inherits System.Windows.Window
    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Supplies each element's data type and description; it is used without a null check, so it
    ''' must be set before validation runs.
    ''' </summary>
    Private PMfuncties As clsFuncties

    Private sTekstCheckData As String
    ''' <summary>
    ''' While this is zero, the next failure first writes the section heading.
    ''' </summary>
    Private iTellerCheckData As Integer

    Private Sub CheckIndividueelDataElement(ByVal dt As DataTable, ByVal dRow As DataRow, ByVal sKolom As String, ByVal sOnderdeel As String)
        If dt.Columns(sKolom).DataType Is GetType(String) Then
            dRow(sKolom) = dRow(sKolom).ToString.Trim()
        End If
        Dim sValue As String = dRow(sKolom).ToString

        If sValue = "" Then
            'Niets controleren
        Else
            Dim sDefault As String = String.Format("{0}", dt.Columns(sKolom).DefaultValue)
            If sDefault = "0,00" And IsNumeric(sValue) Then
                Dim dSaldo As Double = 0D
                Dim myCultureInfo As Globalization.CultureInfo = Globalization.CultureInfo.GetCultureInfo("nl-NL")
                ' When both "." and "," occur, the last one is the decimal separator and the
                ' other is thousands grouping, which is removed first.
                Dim sGetal As String = sValue
                ' For example, "1.234,56" has its last "," after the last ".", so the "." is
                ' removed, giving "1234,56".
                If sGetal.Contains(".") And sGetal.Contains(",") Then
                    If sGetal.LastIndexOf(".") > sGetal.LastIndexOf(",") Then
                        sGetal = Replace(sGetal, ",", "")
                    Else
                        sGetal = Replace(sGetal, ".", "")
                    End If
                End If
                ' Remaining dots become commas for nl-NL parsing, so "12.5" reads as 12.5; a
                ' failed parse leaves 0.
                Double.TryParse(Replace(sGetal, ".", ","), Globalization.NumberStyles.Any, myCultureInfo, dSaldo)
                sValue = Replace(Format(dSaldo, "0.00"), ".", ",")
                dRow(sKolom) = sValue
            End If

            If sValue = sDefault Then
                'Standaard waarde dus niet checken!
            Else
                Dim sElement As String = sKolom
                ' A previous-period column is looked up under the same element as its base column.
                sElement = sElement.Replace("VorigePeriode", "")

                Dim sDatatype As String = PMfuncties.HaalDataTypeVanElement(sElement)
                If sDatatype = "" Then
                    'Kan niet voor controle
                Else
                    If Not CheckWaardeObvDataType(sValue, sDatatype, False) Then
                        Dim sOmschrijving As String = PMfuncties.HaalOmschrijvingVanElement(sElement)

                        If iTellerCheckData = 0 Then
                            sTekstCheckData &= (Environment.NewLine) & sOnderdeel
                        End If
                        ' The description is used if present, otherwise the element name.
                        sTekstCheckData += Environment.NewLine & IIf(sOmschrijving <> "", sOmschrijving, sElement) & " | " & sValue & " | " & sDatatype
                        iTellerCheckData += 1
                    End If
                End If
            End If
        End If
    End Sub

End Class
End Namespace
