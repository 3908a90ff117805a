Imports System.ComponentModel
Imports System.ServiceModel
Imports System.Windows.Markup
Imports PM.AlgemeneVoorziening
Imports BRANODEX.Controls
Imports PM.PMBasis
Imports PM_CalnoTec.DataSet_PM

Namespace PM_CalnoTec
Partial Public Class BalanceSheetNotesWindow3
    Inherits System.Windows.Window

    Dim PMfuncties As clsFuncties
    Dim virtualPMdtAlgemeen As DataTable
   
    Dim virtualPMdtToelichtingBalansMeervoudig As DataTable       'tabel met meervoudige toelichting op de balans
    Dim virtualPMdtOverigeToelichtingenMeervoudig As DataTable    'tabel met meervoudige overige toelichtingen
    Dim sTekstCheckData As String
    Dim iTellerCheckData As Integer

#Region "Checken data"
    ''' <summary>
    ''' Checks the columns from iStartIndex to iEindIndex, both inclusive. String values are
    ''' trimmed, and 0,00-default amounts are normalised in the row itself.
    ''' </summary>
    Private Sub CheckDataRow(ByVal dt As DataTable, ByVal dRow As DataRow, ByVal iStartIndex As Integer, ByVal iEindIndex As Integer, ByVal sOnderdeel As String)
        'Algemene procedure om de waarden van een rij in een datatable te checken.
        'De kolommen worden in de rij's dTable en dRow bepaald door iStartIndex en iEindIndex
        'Als default value van de kolom waarden een 0,00 is opgenomen zal deze waarde worden beschouwd als leeg
        For iKolOrd As Integer = iStartIndex To iEindIndex
            ' DateTime columns are not checked.
            If dt.Columns(iKolOrd).DataType IsNot GetType(DateTime) Then
                If dt.Columns(iKolOrd).DataType Is GetType(String) Then
                    ' The trimmed value is written back, so the row changes even when it is valid.
                    dRow(iKolOrd) = dRow(iKolOrd).ToString().Trim()
                End If

                'vul waarde in uit rij
                Dim sValue As String = dRow(iKolOrd).ToString()

                If sValue <> "" Then
                    'haal defaultvalue uit datatable als het om bedragelementen gaat
                    Dim sDefaultValue As String = String.Format("{0}", dt.Columns(iKolOrd).DefaultValue)
                    'Als default value van de kolom waarden een 0,00 is opgenomen zal deze waarde worden beschouwd als leeg
                    If sDefaultValue = "0,00" And IsNumeric(sValue) Then
                        Dim dnewvalue As Double = 0.00
                        Dim cinfo As Globalization.CultureInfo = Globalization.CultureInfo.GetCultureInfo("nl-NL")
                        ' Without a comma, dots are turned into commas before parsing with nl-NL, so
                        ' "12.5" is read as 12,5 and stored as "12,50"; with a comma, dots are
                        ' thousands separators. If the parse fails, the value is kept.
                        If Double.TryParse(If(sValue.Contains(","), sValue, Replace(sValue, ".", ",")), Globalization.NumberStyles.Any, cinfo, dnewvalue) Then
                            'deze replace is ingebouwd voor de buitenlandse stelsels

                            sValue = Replace(Format(dnewvalue, "0.00"), ".", ",") 'zie verwijzing naar postitie 3 in functie "clsTdHlprJaarrek.GetDefaultValue"
                            dRow(iKolOrd) = sValue ' omdat hier default value met nullen gezet is waar data in ontbreekt
                        End If
                    End If

                    ' A value equal to the column default, such as "0,00", counts as empty and is
                    ' not validated.
                    If sValue <> sDefaultValue Then
                        Dim stdcol As String = dt.Columns(iKolOrd).ColumnName
                        'bij de 0,xx situatie nooit meer elementen checken (om te voorkomen dat er geen ruimte elementen worden gevuld)
                        'check of we ons in het algemene deel bevinden
                        If CheckRechtsvormEnConsolidatieEnCommFiscCode(stdcol) Then
                            ' In the three named tables a column is validated only when its code
                            ' check returns True. Otherwise Continue For skips it. Columns of any
                            ' other table go straight to the data-type check.
                            If dt.TableName = virtualPMdtAlgemeen.TableName Then
                                If CheckAdresCode(stdcol) Then
                                    If CheckVastgesteldEnAfwijkendePeriodeCode(stdcol) Then
                                        'alle velden hier hebben geen datatype en hoeven derhalve niet gevuld te worden
                                    Else
                                        Continue For
                                    End If
                                Else
                                    Continue For
                                End If
                            ElseIf dt.TableName = virtualPMdtToelichtingBalansMeervoudig.TableName Then
                                If CheckToelichtingBalansMeervoudigCode(stdcol) Then
                                    'alle velden hier hebben geen datatype en hoeven derhalve niet gevuld te worden
                                Else
                                    Continue For
                                End If
                            ElseIf dt.TableName = virtualPMdtOverigeToelichtingenMeervoudig.TableName Then
                                If CheckOverigeToelichtingenMeervoudigCode(stdcol) Then
                                    'alle velden hier hebben geen datatype en hoeven derhalve niet gevuld te worden
                                Else
                                    Continue For
                                End If
                            End If

                            'check of waarden correct zijn (komma en punt ed) conform de XBRL AlgemeneVoorziening (zie sDataTypeFunctie)
                            'haal datatyp eop voor controle via PMFuncties
                            Dim sDataType As String = PMfuncties.HaalDataTypeVanElement(stdcol)

                            ' Elements without a data type are never checked.
                            If sDataType <> "" Then
                                If Not CheckWaardeObvDataType(sValue, sDataType, False) Then
                                    Dim sOmschrijvingElement As String = PMfuncties.HaalOmschrijvingVanElement(stdcol)
                                    ' The section heading is written only before the first invalid
                                    ' entry. iTellerCheckData is a field, so it must be reset to 0
                                    ' before each section, or the heading will not appear.
                                    If iTellerCheckData = 0 Then sTekstCheckData &= Environment.NewLine & sOnderdeel
                                    ' Each entry is "description | value | datatype". The column
                                    ' name is used when the element has no description.
                                    sTekstCheckData += Environment.NewLine & IIf(sOmschrijvingElement <> "", sOmschrijvingElement, stdcol) & " | " & sValue & " | " & sDataType
                                    iTellerCheckData += 1
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Checks one named column with the same rules, but without the table-specific code checks.
    ''' </summary>
    Private Sub CheckIndividueelDataElement(ByVal dt As DataTable, ByVal dRow As DataRow, ByVal sKolom As String, ByVal sOnderdeel As String)
        If dt.Columns(sKolom).DataType Is GetType(String) Then
            dRow(sKolom) = dRow(sKolom).ToString().Trim()
        End If

        Dim sValue As String = dRow(sKolom).ToString()
        If sValue <> "" Then
            Dim sDefaultValue As String = String.Format("{0}", dt.Columns(sKolom).DefaultValue)
            'Als default value van de kolom waarden een 0,00 is opgenomen zal deze waarde worden beschouwd als leeg
            If sDefaultValue = "0,00" And IsNumeric(sValue) Then
                Dim dnewvalue As Double = 0.00
                Dim cinfo As Globalization.CultureInfo = Globalization.CultureInfo.GetCultureInfo("nl-NL")
                If Double.TryParse(If(sValue.Contains(","), sValue, Replace(sValue, ".", ",")), Globalization.NumberStyles.Any, cinfo, dnewvalue) Then
                    'deze replace is ingebouwd voor de buitenlandse stelsels

                    sValue = Replace(Format(dnewvalue, "0.00"), ".", ",") 'zie verwijzing naar postitie 3 in functie "clsTdHlprJaarrek.GetDefaultValue"
                    dRow(sKolom) = sValue ' omdat hier default value met nullen gezet is waar data in ontbreekt
                End If
            End If

            If sValue <> sDefaultValue Then
                ' A previous-period column is looked up under its current-period element, so
                ' "AbcVorigePeriode" uses the data type of "Abc".
                Dim stdcol As String = sKolom.Replace("VorigePeriode", "")
                Dim sDataType As String = PMfuncties.HaalDataTypeVanElement(stdcol)
                If sDataType <> "" Then
                    If Not CheckWaardeObvDataType(sValue, sDataType, False) Then
                        Dim sOmschrijvingElement As String = PMfuncties.HaalOmschrijvingVanElement(stdcol)
                        If iTellerCheckData = 0 Then sTekstCheckData &= Environment.NewLine & sOnderdeel
                        sTekstCheckData += Environment.NewLine & IIf(sOmschrijvingElement <> "", sOmschrijvingElement, stdcol) & " | " & sValue & " | " & sDataType
                        iTellerCheckData += 1
                    End If
                End If
            End If
        End If
    End Sub

#End Region

End Class
End Namespace
