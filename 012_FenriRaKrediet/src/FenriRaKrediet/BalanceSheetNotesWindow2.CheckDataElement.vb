Imports System.Data.OleDb
Imports BRANODEX.Domain.Entities
Imports System.Data.Entity
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Windows.Threading
Imports BRANODEX.Services.XMLMessages
Imports BRANODEX.Domain.Services.Extensions
Imports BRANODEX.Services.Extensions

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow2
    Inherits System.Windows.Window
    Implements INotifyPropertyChanged

#Region "Declaraties"

#End Region

#Region "Eigenschappen"

#End Region

#Region "CheckDataMethodes"

    ''' <summary>
    ''' Checks one column of a row and writes trimmed text and normalised amounts back into the row.
    ''' Each failing value adds a line to sTekstCheckData.
    ''' </summary>
    Private Sub CheckIndividueelDataElement(dt As DataTable, dRow As DataRow, sKolom As String, sOnderdeel As String)
        ' Spaties voor en achter tekstwaarden weghalen
        If dt.Columns(sKolom).DataType Is GetType(String) Then
            dRow.Item(sKolom) = dRow.Item(sKolom).ToString.Trim
        End If
        Dim sHuidigeData As String = dRow.Item(sKolom).ToString
        If sHuidigeData <> "" Then
            Dim sStandaard As String = String.Format("{0}", dt.Columns(sKolom).DefaultValue)
            ' A default of "0,00" marks an amount column. Only those columns get comma notation.
            If sStandaard = "0,00" And IsNumeric(sHuidigeData) Then
                Dim dResult As Double = 0.0
                Dim deCultureInfo As CultureInfo = CultureInfo.GetCultureInfo("nl-NL")
                ' Without a comma, dots become commas before the nl-NL parse, so "12.5" is read as 12.5.
                ' With a comma, dots are thousands separators. If parsing fails, the value is kept.
                If Double.TryParse(If(sHuidigeData.Contains(","), sHuidigeData, Replace(sHuidigeData, ".", ",")), NumberStyles.Any, deCultureInfo, dResult) Then ' typecast sHuidigeData naar Double
                    ' For example, 12.5 becomes "12,50". A value of 0 becomes "0,00", equals the
                    ' default, and is skipped below.
                    sHuidigeData = Replace(Format(dResult, "0.00"), ".", ",")
                    dRow.Item(sKolom) = sHuidigeData
                End If
            End If
            If sHuidigeData <> sStandaard Then
                ' sKolom aanpassen omdat alle veldnamen inclusief VorigePeriode hebben maar in PMfuncties.TypeArray staan zonder VorigePeriode
                Dim sTempKolom As String = sKolom
                sTempKolom = sTempKolom.Replace("VorigePeriode", "")
                Dim sHuidigeDataType As String = PMfuncties.HaalDataTypeVanElement(sTempKolom)
                ' als sHuidigeDataType niet leeg is moet deze gecontroleerd worden
                If sHuidigeDataType <> "" Then
                    If Not CheckWaardeObvDataType(sHuidigeData, sHuidigeDataType, False) Then
                        ' Dataveld met verkeerd type opslaan in variabele TekstCheckData
                        Dim sOmschrijving As String = PMfuncties.HaalOmschrijvingVanElement(sTempKolom)
                        ' Als er een fout wordt gevonden dan een lijn bijvoegen onder naam van onderdeel
                        If iTellerCheckData = 0 Then
                            ' The section heading is written only while the counter is 0, so it
                            ' appears once until the counter is reset.
                            sTekstCheckData &= Environment.NewLine & sOnderdeel
                        End If
                        ' Falls back to the column name when there is no description.
                        sTekstCheckData += Environment.NewLine & IIf(sOmschrijving <> "", sOmschrijving, sTempKolom) & " | " & sHuidigeData & " | " & sHuidigeDataType
                        iTellerCheckData += 1
                    End If
                End If
            End If
        End If
    End Sub

#End Region

End Class
End Namespace
