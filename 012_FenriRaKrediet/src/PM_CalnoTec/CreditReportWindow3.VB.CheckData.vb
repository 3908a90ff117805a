' Checks the cell values of credit-report data tables against the data type each element is
' registered with. Each non-empty cell is trimmed, numbers in columns whose default is "0,00" are
' rewritten to two decimals with a comma, and a value that still differs from its default is
' tested with CheckWaardeObvDataType. Each failure adds a "name | value | datatype" line to
' sTekstCheckData and raises iTellerCheckData. CheckDataRow reads the TableName of the four table
' fields, so those fields must be assigned before it runs.
Imports PM_Base.DomeinServices
Imports PM_Base.Interfaces
Imports PM_Base.Classes
Imports PM_Base
Imports PM_Base.Classes.Logging
Imports PM_Base.Classes.dbConnecties
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Globalization
Imports System.ComponentModel
Imports System.Windows.Threading


Imports System.Data.Common

Namespace PM_CalnoTec
Partial Public Class CreditReportWindow3
    Inherits System.Windows.Window

    ''' <summary>
    ''' These tables are used only to compare their TableName with dt.TableName, which decides which
    ''' extra column filters apply.
    ''' </summary>
    Private virtualPMdtAlgemeen As DataTable
    Private virtualPMdtToelichtingBalansMeervoudig As DataTable
    Private virtualPMdtToelichtingWenvMeervoudig As DataTable
    Private virtualPMdtOverigeToelichtingenMeervoudig As DataTable

    ''' <summary>
    ''' The section heading is added only while the counter is zero, so it appears once, before the
    ''' first failure recorded since the counter was last zero.
    ''' </summary>
    Private sTekstCheckData As String
    Private iTellerCheckData As Integer

    ''' <summary>
    ''' Walks columns iStartIndex through iEindIndex inclusive; a start above the end checks
    ''' nothing. The optional flag is passed only to the Wenv column filter.
    ''' </summary>
    Private Sub CheckDataRow(ByVal dt As DataTable, ByVal dRow As DataRow, ByVal iStartIndex As Integer, ByVal iEindIndex As Integer, ByVal sOnderdeel As String, Optional ByVal bBetreftVorigePeriodeMaarInHuidige As Boolean = False) 'add bBetreftVorigePeriodeMaarInHuidige TM-2054

        For iCounterCheckData As Integer = iStartIndex To iEindIndex

            ' Date columns are neither trimmed nor checked.
            If dt.Columns(iCounterCheckData).DataType Is GetType(DateTime) Then

            Else

                If dt.Columns(iCounterCheckData).DataType Is GetType(String) Then
                    dRow.Item(iCounterCheckData) = dRow.Item(iCounterCheckData).ToString.Trim
                End If

                Dim value As String = dRow.Item(iCounterCheckData).ToString

                ' Empty cells, including DBNull, whose ToString gives "", are skipped.
                If value = "" Then

                Else

                    Dim defaultValue As String = String.Format("{0}", dt.Columns(iCounterCheckData).DefaultValue)

                    If defaultValue = "0,00" And IsNumeric(value) = True Then
                        Dim convertOK As Double = 0
                        Dim culture As System.Globalization.CultureInfo = System.Globalization.CultureInfo.GetCultureInfo("nl-NL")
                        ' Without a comma, dots become commas so nl-NL parsing reads them as decimal separators;
                        ' with one, the dots are group separators.
                        ' On failure the value is left as entered and checked as it stands.
                        If Double.TryParse(If(value.Contains(","), value, Replace(value, ".", ",")), System.Globalization.NumberStyles.Any, culture, convertOK) Then
                            ' For example, "12.5" becomes "12,5", parses as 12.5 and is stored
                            ' back as "12,50". The Replace covers a current culture that formats
                            ' with a dot.
                            value = Replace(Format(convertOK, "0.00"), ".", ",")
                            dRow.Item(iCounterCheckData) = value
                        End If
                    End If

                    ' A value equal to the column default, such as "0,00", is not checked.
                    If value <> defaultValue Then

                        Dim kolomnaam As String = dt.Columns.Item(iCounterCheckData).ColumnName

                        ' A False result from the lookup skips this column without reporting it.
                        If dt.TableName = virtualPMdtToelichtingWenvMeervoudig.TableName Then
                            'zoek naam en code op
                            If CheckToelichtingWenvMeervoudigCode(kolomnaam, bBetreftVorigePeriodeMaarInHuidige) = False Then Continue For 'TM-2054
                        End If

                        ' "VorigePeriode" is removed so that a previous-period column is checked
                        ' as the same element as its current-period column.
                        kolomnaam = kolomnaam.Replace("VorigePeriode", "")

                        ' This filter runs for every table. The filters after it run only for the
                        ' table they are named after.
                        If CheckRechtsvormEnConsolidatieEnCommFiscCode(kolomnaam) = False Then Continue For

                        If dt.TableName = virtualPMdtAlgemeen.TableName Then
                            If CheckAdresCode(kolomnaam) = False Then Continue For
                            If CheckVastgesteldEnAfwijkendePeriodeCode(kolomnaam) = False Then Continue For
                        ElseIf dt.TableName = virtualPMdtToelichtingBalansMeervoudig.TableName Then
                            If CheckToelichtingBalansMeervoudigCode(kolomnaam) = False Then Continue For
                        ElseIf dt.TableName = virtualPMdtOverigeToelichtingenMeervoudig.TableName Then
                            If CheckOverigeToelichtingenMeervoudigCode(kolomnaam) = False Then Continue For
                        End If

                        Dim sDatatype As String = PMfuncties.HaalDataTypeVanElement(kolomnaam) '"D1Bll24"
                        ' An element with no data type found is accepted without a check.
                        If sDatatype <> "" Then
                            If CheckWaardeObvDataType(value, sDatatype, False) = False Then
                                'naam en code
                                Dim sNaam As String = PMfuncties.HaalOmschrijvingVanElement(kolomnaam)
                                If iTellerCheckData = 0 Then sTekstCheckData += Environment.NewLine & sOnderdeel
                                ' If no description is found, the column name is shown instead.
                                sTekstCheckData += Environment.NewLine & IIf(sNaam <> "", sNaam, kolomnaam) & " | " & value & " | " & sDatatype
                                iTellerCheckData += 1
                            End If
                        End If
                    End If

                End If
            End If

        Next iCounterCheckData

    End Sub

    ''' <summary>
    ''' Checks one named column the same way CheckDataRow checks a range. This method does not skip
    ''' date columns and applies none of the table filters.
    ''' </summary>
    Private Sub CheckIndividueelDataElement(ByVal dt As DataTable, ByVal dRow As DataRow, ByVal sKolom As String, ByVal sOnderdeel As String)

        If dt.Columns(sKolom).DataType Is GetType(String) Then
            dRow.Item(sKolom) = dRow.Item(sKolom).ToString.Trim
        End If

        Dim value As String = dRow.Item(sKolom).ToString

        If value <> "" Then

            Dim defaultValue As String = String.Format("{0}", dt.Columns(sKolom).DefaultValue)

            If defaultValue = "0,00" And IsNumeric(value) = True Then
                Dim convertOK As Double = 0
                Dim culture As System.Globalization.CultureInfo = System.Globalization.CultureInfo.GetCultureInfo("nl-NL")
                If Double.TryParse(If(value.Contains(","), value, Replace(value, ".", ",")), System.Globalization.NumberStyles.Any, culture, convertOK) Then
                    value = Replace(Format(convertOK, "0.00"), ".", ",")
                    dRow.Item(sKolom) = value
                End If
            End If

            If value <> defaultValue Then

                Dim kolomnaam As String = sKolom

                ' The "VorigePeriode" part is stripped here before the data type lookup, matching
                ' CheckDataRow.
                kolomnaam = kolomnaam.Replace("VorigePeriode", "")

                Dim sDatatype As String = PMfuncties.HaalDataTypeVanElement(kolomnaam) '"D1Bll24"
                If sDatatype <> "" Then
                    If CheckWaardeObvDataType(value, sDatatype, False) = False Then
                        'naam en code
                        Dim sNaam As String = PMfuncties.HaalOmschrijvingVanElement(kolomnaam)
                        ' The counter is shared with CheckDataRow, so the heading appears here
                        ' only if neither method has recorded a failure yet.
                        If iTellerCheckData = 0 Then sTekstCheckData += Environment.NewLine & sOnderdeel
                        sTekstCheckData += Environment.NewLine & IIf(sNaam <> "", sNaam, kolomnaam) & " | " & value & " | " & sDatatype
                        iTellerCheckData += 1
                    End If
                End If

            End If

        End If

    End Sub

End Class
End Namespace
