Imports System.Data
Imports System.IO
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Input
Imports BRANODEX

Namespace FenriRaKrediet
' Members this window's code uses that its own files lack, taken from the older copy of this window
' (PM_CalnoTec.BalanceSheetNotesWindow3) or, where marked, from the sibling year window that holds them (adapted to DataSet 2012).
Partial Public Class BalanceSheetNotesWindow3
    ''' <summary>
    ''' Subtracts the second to fifth figures from the first.
    ''' </summary>
    Private Function AlgemeneAfTrekking(ByVal sWaarde1 As String, ByVal sWaarde2 As String, Optional ByVal sWaarde3 As String = "", Optional ByVal sWaarde4 As String = "", Optional ByVal sWaarde5 As String = "") As String
        'Nu wordt alles afgetrokken van 1e waarde, naderhand kunnen we ook intelligent het 1e bruikbare waarde afhalen van de volgende.
        Dim sAlleCijfers As String
        sAlleCijfers = sWaarde1 & "|" & sWaarde2 & "|" & sWaarde3 & "|" & sWaarde4 & "|" & sWaarde5
        ' As with the sum, an empty string comes back only when all five arguments are empty.
        If sAlleCijfers.Replace("|", "") = "" Then
            AlgemeneAfTrekking = ""
        Else
            Dim array_sKolommen() As String
            Dim dAftrekking As Double
            array_sKolommen = sAlleCijfers.Split(CChar("|"))
            ' An empty first figure counts as 0. For example, "" and "30" give "-30", and "500",
            ' "200", "" and "50" give "250".
            dAftrekking = HaalWaarde(array_sKolommen(0).ToString)
            ' The loop starts at index 1, so the first figure is never subtracted from itself.
            For i As Integer = 1 To array_sKolommen.Length - 1
                Dim sAftrek As String = array_sKolommen(i).ToString
                If sAftrek <> "" Then
                    dAftrekking -= HaalWaarde(sAftrek)
                End If
            Next
            AlgemeneAfTrekking = dAftrekking.ToString
        End If
    End Function

    ''' <summary>
    ''' Adds up to 17 figures held as text and returns the sum as text.
    ''' </summary>
    Private Function AlgemeneOpTelling(ByVal sWaarde1 As String, ByVal sWaarde2 As String, Optional ByVal sWaarde3 As String = "", Optional ByVal sWaarde4 As String = "", Optional ByVal sWaarde5 As String = "", Optional ByVal sWaarde6 As String = "", Optional ByVal sWaarde7 As String = "", Optional ByVal sWaarde8 As String = "", Optional ByVal sWaarde9 As String = "", Optional ByVal sWaarde10 As String = "", Optional ByVal sWaarde11 As String = "", Optional ByVal sWaarde12 As String = "", Optional ByVal sWaarde13 As String = "", Optional ByVal sWaarde14 As String = "", Optional ByVal sWaarde15 As String = "", Optional ByVal sWaarde16 As String = "", Optional ByVal sWaarde17 As String = "") As String
        Dim sAlleCijfers As String
        sAlleCijfers = sWaarde1 & "|" & sWaarde2 & "|" & sWaarde3 & "|" & sWaarde4 & "|" & sWaarde5 & "|" & sWaarde6 & "|" & sWaarde7 & "|" & sWaarde8 & "|" & sWaarde9 & "|" & sWaarde10 & "|" & sWaarde11 & "|" & sWaarde12 & "|" & sWaarde13 & "|" & sWaarde14 & "|" & sWaarde15 & "|" & sWaarde16 & "|" & sWaarde17
        ' If every argument is empty, the result is an empty string rather than "0", so a total
        ' with no figures stays blank.
        If sAlleCijfers.Replace("|", "") = "" Then
            AlgemeneOpTelling = ""
        Else
            Dim array_sKolommen() As String
            Dim dOptelling As Double = 0
            array_sKolommen = sAlleCijfers.Split(CChar("|"))
            For Each sOpTelling As String In array_sKolommen
                ' Empty parts are skipped. For example, "100", "" and "25" give "125".
                If sOpTelling <> "" Then
                    dOptelling += HaalWaarde(sOpTelling)
                End If
            Next
            ' ToString uses the current culture, so the decimal separator matches the one CDbl
            ' reads back.
            AlgemeneOpTelling = dOptelling.ToString
        End If
    End Function

    ''' <summary>
    ''' An empty string counts as 0. Any other text goes through CDbl, which uses the current
    ''' culture and raises InvalidCastException if the text is not a number.
    ''' </summary>
    Private Function HaalWaarde(ByVal sWaarde As String) As Double
        If sWaarde = "" Then
            HaalWaarde = 0
        Else
            HaalWaarde = CDbl(sWaarde)
        End If
    End Function

    Private Sub IvaTellingBalans()
        ' The total stays blank when all six parts are blank, and a single filled part becomes the
        ' total as it stands.
        txtIntangibleAssets.Text = AlgemeneOpTelling(txtResearchAndDevelopmentCosts.Text, txtCostsIncorporationShareIssue.Text, txtGoodwill.Text, txtPatentsTrademarksOtherRights.Text, txtPrepaymentsIntangibleAssets.Text, txtIntangibleFixedAssetsOther.Text)
    End Sub

    ''' <summary>
    ''' Validates currentTextBox, which must be set before this is called.
    ''' </summary>
    Private Sub CheckDataIndividueleTextBox(ByVal dt As DataTable, Optional ByVal grd As Grid = Nothing, Optional ByVal pPopup As Popup = Nothing, Optional lvwOpGrid As ListView = Nothing)
        Dim stb As TextBox
        stb = currentTextBox
        ' The box name must be a three-character prefix followed by the column name, e.g.
        ' "txtBedrag" gives "Bedrag".
        Dim sKolom As String = stb.Name.Substring(3)
        Dim sNieuweDefaultWaarde As String = String.Format("{0}", dt.Columns(sKolom).DefaultValue)
        stb.Text = stb.Text.Trim
        ' A "0,00" default marks an amount column. The entry is normalised to two decimals with a
        ' comma, e.g. "1234.5" becomes "1234,50". If TryParse rejects what IsNumeric accepted, the
        ' box keeps the entry as typed.
        If sNieuweDefaultWaarde = "0,00" And IsNumeric(stb.Text) Then
            Dim dBedrag As Double = 0
            Dim MijnCultuur = System.Globalization.CultureInfo.GetCultureInfo("nl-NL")
            If Double.TryParse(If(stb.Text.Contains(","), stb.Text, Replace(stb.Text, ".", ",")), System.Globalization.NumberStyles.Any, MijnCultuur, dBedrag) Then
                stb.Text = Replace(Format(dBedrag, "0.00"), ".", ",")
            End If
        End If

        Dim sWaarde As String = stb.Text
        ' Previous-period fields share the data type and description of their current-period
        ' field.
        sKolom = sKolom.Replace("VorigePeriode", "")
        ' Empty or default values skip type checking. Totals are recalculated only for columns
        ' whose default is "0".
        If sWaarde = "" Or sWaarde = sNieuweDefaultWaarde Then
            If sNieuweDefaultWaarde = "0" Then
                ' Only one container is recalculated: a popup first, then a grid, then a list
                ' view.
                If pPopup IsNot Nothing Then
                    TellingenPopups(pPopup)
                ElseIf grd IsNot Nothing Then
                    TellingenGrids(grd)
                ElseIf lvwOpGrid IsNot Nothing Then
                    TellingenListViewsOpGrid(lvwOpGrid)
                End If
            End If
        Else
            Dim sDataTypeVanElement As String = PMfuncties.HaalDataTypeVanElement(sKolom)
            ' An element without a data type is never validated.
            If sDataTypeVanElement = "" Then
                If sNieuweDefaultWaarde = "0" Then
                    If pPopup IsNot Nothing Then
                        TellingenPopups(pPopup)
                    ElseIf grd IsNot Nothing Then
                        TellingenGrids(grd)
                    ElseIf lvwOpGrid IsNot Nothing Then
                        TellingenListViewsOpGrid(lvwOpGrid)
                    End If
                End If
            ElseIf CheckWaardeObvDataType(sWaarde, sDataTypeVanElement, True) = False Then
                ' Keeps the popup open while the message box takes focus; it is reset below.
                If pPopup IsNot Nothing Then pPopup.StaysOpen = True
                Dim sOmschrijvingVanElement = PMfuncties.HaalOmschrijvingVanElement(sKolom)
                sTekstCheckData = "De ingegeven waarde voldoet niet aan het datatype." & Environment.NewLine & Environment.NewLine &
                    "Veld" & vbTab & vbTab & IIf(sOmschrijvingVanElement <> "", sOmschrijvingVanElement, sKolom) & Environment.NewLine &
                    "Waarde" & vbTab & vbTab & sWaarde & Environment.NewLine &
                    "Datatype" & vbTab & vbTab & sDataTypeVanElement & Environment.NewLine &
                    "Omschrijving" & vbTab & sTekstOmschrijvingDataTypeFout & Environment.NewLine &
                    Environment.NewLine & "Wijzig dit eerst alvorens u verder gaat."
                PMmisc.Information(sTekstCheckData, Me)
                Try
                    Dim currentTextBox1 As TextBox = stb
                    ' Focus is queued at Input priority instead of set directly, so it runs after
                    ' the current event handling has finished.
                    currentTextBox1.Dispatcher.BeginInvoke(System.Windows.Threading.DispatcherPriority.Input, New Action(Sub()
                                                                                                                              currentTextBox1.Focus()
                                                                                                                          End Sub))
                Catch ex As Exception
                End Try
                If pPopup IsNot Nothing Then pPopup.StaysOpen = False
            Else
                If pPopup IsNot Nothing Then
                    TellingenPopups(pPopup)
                ElseIf grd IsNot Nothing Then
                    TellingenGrids(grd)
                ElseIf lvwOpGrid IsNot Nothing Then
                    TellingenListViewsOpGrid(lvwOpGrid)
                End If
            End If
        End If
    End Sub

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

      ''' <summary>
      ''' Compares one total field with the sum of matching component rows. On a mismatch,
      ''' sTekstCheckGelijkheid is set to e.g. "(100&lt;&gt;90)" or "(leeg&lt;&gt;90)".
      ''' </summary>
      Private Function CheckOpGelijkheidSamenstellendeDelen(
    ByVal bBetreftVorigePeriode As Boolean, ByVal dtEnkelvoudig As DataTable, ByVal sKolomEnkelvoudig As String, ByVal dtMeervoudig As DataTable, ByVal sIdMeervoudig As String,
    ByVal sKolomMeervoudig As String, Optional ByVal sKolomEnkelvoudig2 As String = "") As Boolean
          sTekstCheckGelijkheid = ""

          Dim bOk As Boolean
          Dim sWaardeEnkelvoudig As String = ""
          Dim sWaardeMeervoudig As String

          If (Not bBetreftVorigePeriode And dtEnkelvoudig.Rows.Count > 0) Or (bBetreftVorigePeriode And dtEnkelvoudig.Rows.Count > 1) Then
              Dim drEnkelvoudig As DataRow = Nothing

              ' The previous period is always read from the second row and the current period from
              ' the first. The check above makes sure that row exists; otherwise the single value
              ' stays empty.
              If bBetreftVorigePeriode Then drEnkelvoudig = dtEnkelvoudig.Rows(1) Else drEnkelvoudig = dtEnkelvoudig.Rows(0)
              If sKolomEnkelvoudig2 <> "" Then
                  sWaardeEnkelvoudig = AlgemeneOpTelling(drEnkelvoudig.Item(sKolomEnkelvoudig).ToString, drEnkelvoudig.Item(sKolomEnkelvoudig2).ToString, "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
              Else
                  sWaardeEnkelvoudig = drEnkelvoudig.Item(sKolomEnkelvoudig).ToString
              End If
          End If
          sWaardeMeervoudig = HaalSpecifiekTotaalBedragUitDataTable(dtMeervoudig, sIdMeervoudig, sKolomMeervoudig, bBetreftVorigePeriode)

          ' This compares strings, so the numbers only match if both sides are formatted the same
          ' way. Two empty sides count as equal and pass.
          If sWaardeEnkelvoudig <> sWaardeMeervoudig Then
              sTekstCheckGelijkheid = "(" + IIf(sWaardeEnkelvoudig = "", "leeg", sWaardeEnkelvoudig) + "<>" + IIf(sWaardeMeervoudig = "", "leeg", sWaardeMeervoudig) + ")"
              bOk = False
          Else
              bOk = True
          End If

          Return bOk
      End Function

    Private Function CheckOpMinimaalEenAanwezigeWaardeInDataTable(ByVal bBetreftVorigePeriode As Boolean, ByVal dt As DataTable, ByVal sID As String, ByVal sKolom As String, Optional ByVal sConditie As String = "") As Boolean
        Dim bOk As Boolean

        Dim datarows() As DataRow = dt.Select("ID='" & sID & "' AND IsVorigePeriode=" & IIf(bBetreftVorigePeriode, "1", "0") & sConditie)
        For Each datarow As DataRow In datarows
            If dt.Columns(sKolom).DataType Is GetType(String) Then datarow.Item(sKolom) = datarow.Item(sKolom).ToString.Trim
            If datarow.Item(sKolom).ToString <> "" Then
                bOk = True
                Exit For
            End If
        Next
        ' When no rows match, the result is False, the opposite of the all-required check.
        If datarows.Length = 0 Then bOk = False

        Return bOk
    End Function

       ''' <summary>
       ''' Every given column must be non-empty in every matching row.
       ''' </summary>
       Private Function CheckOpVerplichtAanwezigeWaardenInDataTable(ByVal bBetreftVorigePeriode As Boolean, ByVal dt As DataTable, ByVal sID As String,
    ByVal sKolom1 As String, Optional ByVal sKolom2 As String = "", Optional ByVal sKolom3 As String = "", Optional ByVal sKolom4 As String = "",
    Optional ByVal sConditie As String = "") As Boolean

           ' sConditie is appended as is, so it must begin with its own operator, such as " AND ...".
           Dim datarows() As DataRow = dt.Select("ID='" & sID & "' AND IsVorigePeriode=" & IIf(bBetreftVorigePeriode, "1", "0") & sConditie)
           For Each datarow As DataRow In datarows
               ' Trimming writes back into the DataTable, so checking also changes the row.
               If dt.Columns(sKolom1).DataType Is GetType(String) Then datarow.Item(sKolom1) = datarow.Item(sKolom1).ToString.Trim
               If datarow.Item(sKolom1).ToString = "" Then
                   Return False
               End If

               If sKolom2 <> "" Then
                   If dt.Columns(sKolom2).DataType Is GetType(String) Then datarow.Item(sKolom2) = datarow.Item(sKolom2).ToString.Trim
                   If datarow.Item(sKolom2).ToString = "" Then
                       Return False
                   End If
               End If
               If sKolom3 <> "" Then
                   If dt.Columns(sKolom3).DataType Is GetType(String) Then datarow.Item(sKolom3) = datarow.Item(sKolom3).ToString.Trim
                   If datarow.Item(sKolom3).ToString = "" Then
                       Return False
                   End If
               End If
               If sKolom4 <> "" Then
                   If dt.Columns(sKolom4).DataType Is GetType(String) Then datarow.Item(sKolom4) = datarow.Item(sKolom4).ToString.Trim
                   If datarow.Item(sKolom4).ToString = "" Then
                       Return False
                   End If
               End If
           Next

           ' When no rows match the filter, this returns True.
           Return True
       End Function

    ''' <summary>
    ''' Tells whether element sCode applies to the current legal form, consolidation type and
    ''' valuation basis. It returns False as soon as one of the three rules the element out, and
    ''' False for any legal form not listed below. The lookups use the opposite code of the one
    ''' the visibility methods treat as active. For a BV or NV, elements marked "N" are
    ''' excluded. For the other forms, elements marked "R" are excluded.
    ''' </summary>
    Private Function CheckRechtsvormEnConsolidatieEnCommFiscCode(sCode As String) As Boolean

        Dim sResultActiveRechtsvormElement As String = ""
        Dim sResultActiveGrondslagTypeElement As String = ""
        Dim drElementen() As DataRow

        Select Case sActieveRechtsvorm
            Case "Besloten vennootschap", "Naamloze vennootschap"
                sResultActiveRechtsvormElement = "N"
            Case "Eenmanszaak", "Maatschap", "Commanditaire vennootschap", "Vennootschap onder firma"
                sResultActiveRechtsvormElement = "R"
            Case Else
                Return False
        End Select

        ' Elements with an empty RechtsvormID never match this filter, so they pass this first
        ' test for every listed legal form.
        drElementen = PMfuncties.PMdtElementen.Select("RechtsvormID='" & sResultActiveRechtsvormElement & "'")

        For Each drRow As DataRow In drElementen

            If drRow.Item("ID").ToString = sCode Then
                Return False
            End If

        Next

        sResultActiveRechtsvormElement = ""

        ' Only "Vennootschappelijk" rules out elements here, namely those marked "C".
        ' "Geconsolideerd", "Partieel geconsolideerd" and any other value, including empty,
        ' rule out none.
        Select Case sActieveJaarrekeningType
            Case "Vennootschappelijk"
                sResultActiveRechtsvormElement = "C"
        End Select

        If sResultActiveRechtsvormElement <> "" Then

            drElementen = PMfuncties.PMdtElementen.Select("JaarrekeningTypeID='" & sResultActiveRechtsvormElement & "'")

            For Each drRow As DataRow In drElementen

                ' For a form other than BV or NV, group equity and non-controlling interest
                ' stay applicable even in a company-only statement. This matches
                ' ZichtbaarheidRechtsvorm, which shows both fields for those forms. The test
                ' does not depend on drRow, so it gives the same result on every pass.
                If Not (((sCode = txtEquityGroup.Name.Substring(3)) Or (sCode = txtNoncontrollingInterest.Name.Substring(3))) And
                    ((sActieveRechtsvorm <> "Besloten vennootschap") And (sActieveRechtsvorm <> "Naamloze vennootschap"))) Then
                    If drRow.Item("ID").ToString = sCode Then
                        Return False
                    End If
                End If

            Next

        End If

        sResultActiveGrondslagTypeElement = ""

        ' The mapping is inverted. With "Commercieel", an element marked "F" returns False,
        ' while one marked "C" or with no basis passes. With any other basis, nothing is
        ' excluded on this ground.
        Select Case sActieveGrondslagType
            Case "Commercieel"
                sResultActiveGrondslagTypeElement = "F"
            Case "Fiscaal"
                sResultActiveGrondslagTypeElement = "C"
        End Select

        If sResultActiveGrondslagTypeElement <> "" Then

            drElementen = PMfuncties.PMdtElementen.Select("GrondslagTypeID='" & sResultActiveGrondslagTypeElement & "'")

            For Each drRow As DataRow In drElementen

                If drRow.Item("ID").ToString = sCode Then
                    Return False
                End If

            Next

        End If

        Return True

    End Function

            ''' <summary>
            ''' Tells whether the specification sID may be offered. Partners are excluded for a BV or
            ''' NV. Directors and their loans are excluded for the partnership and sole-trader forms.
            ''' The five consolidation specifications are excluded for "Vennootschappelijk".
            ''' </summary>
            Private Function CheckRechtsvormEnConsolidatieTuple(sID As String) As Boolean

                Dim sActiveFormLegalCode As String

                sActiveFormLegalCode = sActieveRechtsvorm

                Select Case sActiveFormLegalCode
                    Case "Besloten vennootschap", "Naamloze vennootschap"
                        If sID = "PartnersSpecification" Then
                            Return False
                        End If

                        ' The label directly follows End Select, so every legal form reaches the
                        ' consolidation check, including an unlisted one, which is not rejected here.
                        GoTo CheckCategoryAndJaarrekeningTypeVV

                    Case "Eenmanszaak", "Maatschap", "Commanditaire vennootschap", "Vennootschap onder firma"
                        If sID = "DirectorsSupervisoryDirectorsSpecification" _
                            Or sID = "LoansAdvancesGuaranteesOnBehalfOfDirectorsSpecification" Then
                            Return False
                        End If

                End Select

    CheckCategoryAndJaarrekeningTypeVV:

                Dim sActiveJaarrekeningType As String

                sActiveJaarrekeningType = sActieveJaarrekeningType

                ' Any type other than "Vennootschappelijk", including empty, allows the consolidation
                ' specifications.
                Select Case sActiveJaarrekeningType
                    Case "Vennootschappelijk"
                        If sID = "ConsolidationFullyIncludedSpecification" Or
                           sID = "ConsolidationPartiallyIncludedSpecification" Or
                           sID = "NonConsolidationSubsidiaryWithoutCorporateRightsSpecification" Or
                           sID = "NonConsolidationInterestAtNetAssetValueSpecification" Or
                           sID = "NonConsolidationInterestNotIncludedInOtherCategoriesSpecification" Then
                            Return False
                        End If
                End Select

                Return True

            End Function

    Private Sub ShowJuistePopup(ByVal sSender As String, ByVal pPopup As System.Windows.Controls.Primitives.Popup)
        ' The branches below copy sTitel1 and sTitel2 into the popup, so this call must stay
        ' first.
        HaalAlleKnopInfo(sSender)       'Haal de Tag-waarde uit de in XAML gekoppelde knop.
        ' Popups are matched by Name. If no branch matches, the current* fields keep the previous
        ' popup's values, and the filter and binding below apply to that popup's table.
        If pPopup.Name = PopupToelichtingBalans.Name Then
            currentID = sToelichtingBalansMeervoudigID
            currentListView = lvwToelichtingBalans
            currentDataTable = virtualPMdtToelichtingBalansMeervoudig
            txtInfoPopupToelichtingBalansTitel1.Text = sTitel1
            txtInfoPopupToelichtingBalansTitel2.Text = sTitel2
        ElseIf pPopup.Name = PopupToelichtingBalansBancairRegistergoederen.Name Then
            currentID = sToelichtingBalansBancairRegistergoederenMeervoudigID
            currentListView = lvwToelichtingBalansBancairRegistergoederen
            currentDataTable = virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig
            txtInfoPopupToelichtingBalansBancairRegistergoederenTitel1.Text = sTitel1
            txtInfoPopupToelichtingBalansBancairRegistergoederenTitel2.Text = sTitel2

        ElseIf pPopup.Name = PopupToelichtingBalansBancairVorderingen.Name Then
            currentID = sToelichtingBalansBancairVorderingenMeervoudigID
            currentListView = lvwToelichtingBalansBancairVorderingen
            currentDataTable = virtualPMdtToelichtingBalansBancairVorderingenMeervoudig
            txtInfoPopupToelichtingBalansBancairVorderingenTitel1.Text = sTitel1
            txtInfoPopupToelichtingBalansBancairVorderingenTitel2.Text = sTitel2

        ElseIf pPopup.Name = PopupToelichtingBalansBancairVerplichtingen.Name Then
            currentID = sToelichtingBalansBancairVerplichtingenMeervoudigID
            currentListView = lvwToelichtingBalansBancairVerplichtingen
            currentDataTable = virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig
            txtInfoPopupToelichtingBalansBancairVerplichtingenTitel1.Text = sTitel1
            txtInfoPopupToelichtingBalansBancairVerplichtingenTitel2.Text = sTitel2

        ElseIf pPopup.Name = PopupOverigeToelichtingen.Name Then
            currentID = sOverigeToelichtingenMeervoudigID
            currentListView = lvwOverigeToelichtingen
            currentDataTable = virtualPMdtOverigeToelichtingenMeervoudig
            txtInfoPopupOverigeToelichtingenTitel1.Text = sTitel1
            txtInfoPopupOverigeToelichtingenTitel2.Text = sTitel2

        End If
        ZetKolommen(currentListView)

        ' Shows only rows for this popup's ID and the chosen period. For example, with
        ' bVorigePeriode False the filter reads "ID='<id>' AND IsVorigePeriode=0". The filter
        ' stays on the table's DefaultView until the next call replaces it.
        currentDataTable.DefaultView.RowFilter = "ID=" & "'" & currentID & "'" & " AND IsVorigePeriode=" & IIf(bVorigePeriode, "1", "0")

        currentListView.DataContext = currentDataTable

        ' MousePoint overrides the Placement="Mouse" set in XAML. With StaysOpen False, a click
        ' outside the popup closes it.
        pPopup.Placement = System.Windows.Controls.Primitives.PlacementMode.MousePoint
        pPopup.StaysOpen = False
        pPopup.IsOpen = True

    End Sub

    Private Sub ZetSoortLeningVoorschotGarantie(myCheckBox As CheckBox)
        Try
            Dim sLoanType As String = ""

            Dim drCurrent As DataRow = PMmisc.GetSelectedDataRowFromListView(lvwOverigeToelichtingen)

            ' The three check boxes act as one choice: the chosen type clears the other two flags.
            ' An unknown box name leaves sLoanType empty, and that empty text is still written
            ' below.
            If myCheckBox.Name = "chkIsLening" Then
                sLoanType = "Lening"

                drCurrent("IsVoorschot") = False
                drCurrent("IsGarantie") = False

            ElseIf myCheckBox.Name = "chkIsVoorschot" Then
                sLoanType = "Voorschot"

                drCurrent("IsLening") = False
                drCurrent("IsGarantie") = False

            ElseIf myCheckBox.Name = "chkIsGarantie" Then
                sLoanType = "Garantie"

                drCurrent("IsLening") = False
                drCurrent("IsVoorschot") = False

            End If

            ' If clearing a flag above throws, the Catch skips this line, the type column keeps
            ' its old value and the user is told.
            drCurrent("LoansAdvancesGuaranteesOnBehalfOfDirectorsTypeLoanAdvanceGuarantee") = sLoanType

        Catch ex As Exception
            PMmisc.Information("Het soort lening, voorschot of garantie kon niet worden vastgelegd." & Environment.NewLine & Environment.NewLine & ex.Message, Me)
        End Try
    End Sub

    Private Sub ZetTypeBestuurderOfCommissaris()
        Try
            Dim sDirectorType As String = ""

            ' If a flag is DBNull, CBool throws and the Catch swallows it, so no label is written.
            Dim drCurrent As DataRow = PMmisc.GetSelectedDataRowFromListView(lvwOverigeToelichtingen)

            'Eerste deel bepalen: Bestuurder of Commissaris:
            If CBool(drCurrent("IsCommissaris")) Then
                sDirectorType = "Commissaris"
            Else
                sDirectorType = "Bestuurder"
            End If

            'Tweede deel toevoegen: (voormalig) of (huidig)
            If CBool(drCurrent("IsVoormaligBestuurderOfCommissaris")) Then
                sDirectorType = sDirectorType & " (voormalig)"
            Else
                sDirectorType = sDirectorType & " (huidig)"
            End If

            ' Both columns get the same label, e.g. "Commissaris (huidig)" when IsCommissaris is
            ' True and IsVoormaligBestuurderOfCommissaris is False.
            drCurrent("DirectorType") = sDirectorType

            drCurrent("LoansAdvancesGuaranteesOnBehalfOfDirectorsTypeDirector") = sDirectorType

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sets enabled state only, never visibility. Elements whose GrondslagTypeID differs from
    ''' the active basis are disabled, and for some data types their text is cleared.
    ''' </summary>
    Private Sub ZichtbaarheidGrondslagType()
        Dim sCode As String
        Dim sResultActiveGrondslagTypeElement As String = ""

        Select Case sActieveGrondslagType
            Case "Commercieel"
                sResultActiveGrondslagTypeElement = "C"
                txtInfoBalansFiscComm.Text = "Commercieel"
                txtInfoWenvFiscComm.Text = "Commercieel"
            Case "Fiscaal"
                sResultActiveGrondslagTypeElement = "F"
                txtInfoBalansFiscComm.Text = "Fiscaal"
                txtInfoWenvFiscComm.Text = "Fiscaal"
            ' An unknown basis leaves the labels, controls, totals and grids untouched.
            Case Else
                Exit Sub
        End Select

        Dim drElementen() As DataRow

        drElementen = PMfuncties.PMdtElementen.Select("GrondslagTypeID<>''")

        For Each drRow As DataRow In drElementen

            sCode = drRow.Item("ID").ToString

            ' Substring(3) strips the "txt" prefix to get the element ID. For a form other
            ' than BV or NV, the current deferred tax assets element is left as
            ' ZichtbaarheidRechtsvorm set it, so switching the basis cannot enable it.
            If Not ((sCode = txtDeferredTaxAssetsCurrent.Name.Substring(3)) And (sActieveRechtsvorm <> "Besloten vennootschap") And (sActieveRechtsvorm <> "Naamloze vennootschap")) Then
                If drRow.Item("ElementType").ToString = "E" Then

                    Try

                        Dim ob As Object = Me.FindName("txt" + sCode)

                        If ob Is Nothing Then

                            ob = Me.FindName("chk" + sCode)


                            If ob Is Nothing Then
                                ob = Me.FindName("cmb" + sCode)
                            End If

                        End If

                        If ob Is Nothing Then
                            Exit Try
                        End If

                        Dim bGrondslagTypeIsEnabled As Boolean = True
                        Dim bUnhideElement As Boolean = False
                        If drRow.Item("GrondslagTypeID").ToString <> sResultActiveGrondslagTypeElement Then
                            bUnhideElement = True
                            bGrondslagTypeIsEnabled = False
                        End If

                        If TypeOf (ob) Is TextBox Then
                            Dim txtbobj As TextBox = CType(ob, TextBox)
                            txtbobj.IsEnabled = bGrondslagTypeIsEnabled

                            If bUnhideElement = True Then
                                Dim sString As String = drRow.Item("DataType").ToString
                                If (sString <> "string") And (sString <> "date") And (sString <> "integer") And (sString <> "decimal") Then
                                    txtbobj.Text = ""
                                End If
                            End If

                        ElseIf TypeOf (ob) Is CheckBox Then
                            Dim chkbobj As CheckBox = CType(ob, CheckBox)
                            chkbobj.IsEnabled = bGrondslagTypeIsEnabled

                        ElseIf TypeOf (ob) Is ComboBox Then
                            Dim cmbobj As ComboBox = CType(ob, ComboBox)
                            cmbobj.IsEnabled = bGrondslagTypeIsEnabled

                        ElseIf TypeOf (ob) Is BRANODEX.DatePicker Then
                            Dim dtpobj As BRANODEX.DatePicker = CType(ob, BRANODEX.DatePicker)
                            dtpobj.IsEnabled = bGrondslagTypeIsEnabled

                        End If

                    Catch ex As Exception

                    End Try

                End If
            End If

        Next

        ' Only the balance totals and balance grids are refreshed. This method does not touch
        ' the profit and loss side.
        TotaalTellingBalans(True)

        If bGecontroleerd = False Then
            grdBalans.IsEnabled = True
            grdToelichtingBalans.IsEnabled = True
        End If

    End Sub

    ''' <summary>
    ''' Unlike the other two methods, any type other than the two consolidated ones falls into
    ''' Case Else. This includes empty, which disables the consolidation specification buttons
    ''' instead of exiting. No totals are recalculated and no grids are re-enabled here.
    ''' </summary>
    Private Sub ZichtbaarheidJaarrekeningType()
        Dim sCode As String
        Dim sResultActiveJaarrekeningTypeElement As String = ""

        Select Case sActieveJaarrekeningType
            Case "Geconsolideerd", "Partieel geconsolideerd"
                sResultActiveJaarrekeningTypeElement = "C"
                cmdAlgemeenSpecificatieConsolidatieVolledig.IsEnabled = True
                cmdAlgemeenSpecificatieConsolidatieDeels.IsEnabled = True
                cmdAlgemeenSpecificatieGeenConsolidatieDochtermaatschappijen.IsEnabled = True
                cmdAlgemeenSpecificatieGeenConsolidatieNettovermogenswaarde.IsEnabled = True
                cmdAlgemeenSpecificatieGeenConsolidatieMeerDan20Procent.IsEnabled = True

                cmdBalansNaarToelichtingAandeelDerden.Visibility = Visibility.Visible
                cmdBalansNaarToelichtingGroepsvermogen.Visibility = Visibility.Visible
            Case Else
                cmdAlgemeenSpecificatieConsolidatieVolledig.IsEnabled = False
                cmdAlgemeenSpecificatieConsolidatieDeels.IsEnabled = False
                cmdAlgemeenSpecificatieGeenConsolidatieDochtermaatschappijen.IsEnabled = False
                cmdAlgemeenSpecificatieGeenConsolidatieNettovermogenswaarde.IsEnabled = False
                cmdAlgemeenSpecificatieGeenConsolidatieMeerDan20Procent.IsEnabled = False

                cmdBalansNaarToelichtingAandeelDerden.Visibility = Visibility.Hidden
                cmdBalansNaarToelichtingGroepsvermogen.Visibility = Visibility.Hidden
        End Select

        Dim drElementen() As DataRow

        drElementen = PMfuncties.PMdtElementen.Select("JaarrekeningTypeID<>''")

        For Each drRow As DataRow In drElementen

            sCode = drRow.Item("ID").ToString


            ' For a form other than BV or NV, these two rows are never enabled, disabled or
            ' hidden here. Instead they force both balance buttons visible, overriding the
            ' Hidden set in Case Else above. The buttons therefore stay visible for those
            ' forms whatever the consolidation type.
            If ((sCode = txtEquityGroup.Name.Substring(3)) Or (sCode = txtNoncontrollingInterest.Name.Substring(3))) And
                ((sActieveRechtsvorm <> "Besloten vennootschap") And (sActieveRechtsvorm <> "Naamloze vennootschap")) Then

                cmdBalansNaarToelichtingAandeelDerden.Visibility = Visibility.Visible
                cmdBalansNaarToelichtingGroepsvermogen.Visibility = Visibility.Visible

            ElseIf drRow.Item("ElementType").ToString = "E" Then

                Try

                    Dim ob As Object = Me.FindName("txt" + sCode)

                    If ob Is Nothing Then

                        ob = Me.FindName("chk" + sCode)


                        If ob Is Nothing Then
                            ob = Me.FindName("cmb" + sCode)
                        End If

                    End If

                    If ob Is Nothing Then
                        Exit Try
                    End If

                    Dim bJaarrekeningTypeIsEnabled As Boolean = True
                    Dim bVisibility As Visibility = Visibility.Visible
                    Dim bUnhideElement As Boolean = False
                    ' With a non-consolidated type, the active code stays "", so every row
                    ' marked "C" is disabled or hidden.
                    If drRow.Item("JaarrekeningTypeID").ToString <> sResultActiveJaarrekeningTypeElement Then
                        bUnhideElement = True
                        bJaarrekeningTypeIsEnabled = False
                        bVisibility = Visibility.Hidden
                    End If

                    If TypeOf (ob) Is TextBox Then
                        Dim txtbobj As TextBox = CType(ob, TextBox)

                        ' These two text boxes and their labels are hidden, while other
                        ' mismatched text boxes are only disabled.
                        If (txtbobj.Name = txtEquityGroup.Name) Or (txtbobj.Name = txtNoncontrollingInterest.Name) Then
                            txtbobj.Visibility = bVisibility

                            Dim ob2 As Object = Me.FindName("txtInfo" + sCode)
                            If ob2 IsNot Nothing Then
                                DirectCast(ob2, TextBlock).Visibility = bVisibility
                            End If
                        Else
                            txtbobj.IsEnabled = bJaarrekeningTypeIsEnabled
                        End If

                        If bUnhideElement = True Then
                            Dim sString As String = drRow.Item("DataType").ToString
                            If (sString <> "string") And (sString <> "date") And (sString <> "integer") And (sString <> "decimal") Then
                                txtbobj.Text = ""
                            End If
                        End If

                    ElseIf TypeOf (ob) Is CheckBox Then
                        Dim chkbobj As CheckBox = CType(ob, CheckBox)
                        chkbobj.IsEnabled = bJaarrekeningTypeIsEnabled

                    ElseIf TypeOf (ob) Is ComboBox Then
                        Dim cmbobj As ComboBox = CType(ob, ComboBox)
                        cmbobj.IsEnabled = bJaarrekeningTypeIsEnabled

                    ElseIf TypeOf (ob) Is BRANODEX.DatePicker Then
                        Dim dtpobj As BRANODEX.DatePicker = CType(ob, BRANODEX.DatePicker)
                        dtpobj.IsEnabled = bJaarrekeningTypeIsEnabled

                    End If

                Catch ex As Exception

                End Try

            End If

        Next

    End Sub

    Private Sub ZichtbaarheidRechtsvorm()
        Dim sCode As String
        Dim sString As String
        Dim bRechtsvormIsEnabled As Boolean
        Dim sResultDirectorsParticipationsActiveTabFinancialFixedAssets As String = ""

        ' BV and NV activate elements marked "R", and the four partnership and sole-trader
        ' forms activate those marked "N". Any other value leaves every control unchanged and
        ' skips the totals and grid re-enabling at the end.
        Select Case sActieveRechtsvorm

            Case "Besloten vennootschap", "Naamloze vennootschap"

                sResultDirectorsParticipationsActiveTabFinancialFixedAssets = "R"

                ' Statement type and valuation basis are editable only for a BV or NV.
                cmbFinancialStatementType.IsEnabled = True
                cmbAlgemeenGrondslagType.IsEnabled = True

                cmdBalansVerwerkenResultaat.ToolTip = "Voeg het resultaat toe aan de post overige reserves..."

                cmdBalansSpecificatieAandelenkapitaal.Visibility = Visibility.Visible
                cmdBalansSpecificatieEigenVermogenOndernemingNatuurlijkePersonen.Visibility = Visibility.Hidden

                cmdWenvNaarToelichtingResultaatGewoneBedrijfsuitoefeningVoorBelastingen.Visibility = Visibility.Visible
                cmdWenvNaarToelichtingResultaatAandeelDerden.Visibility = Visibility.Visible
                cmdWenvNaarToelichtingBuitengewoonResultaat.Visibility = Visibility.Visible

                cmdWenvNaarToelichtingPriveGebruikEigenBedrijf.IsEnabled = False

                txtInfoToelichtingBalans1.Text = "Aandelenkapitaal, specificatie"

                cmdEquityBusinessNaturalPersonSpecification.Visibility = Visibility.Hidden
                cmdToelichtingBalansAandelenkapitaal.Visibility = Visibility.Visible

                expToelichtingWenvBuitengewoonResultaat.Visibility = Visibility.Visible

                txtInfoOverigeToelichtingen1.Text = "Bestuurders en commissarissen"
                cmdDirectorsSupervisoryDirectorsSpecification.Visibility = Visibility.Visible
                cmdLoansAdvancesGuaranteesOnBehalfOfDirectorsSpecification.Visibility = Visibility.Visible
                cmdPartnersSpecification.Visibility = Visibility.Hidden

                ' ZichtbaarheidJaarrekeningType also sets these two buttons, so whichever of
                ' the two methods runs last decides their state.
                cmdBalansNaarToelichtingAandeelDerden.Visibility = Visibility.Hidden
                cmdBalansNaarToelichtingGroepsvermogen.Visibility = Visibility.Hidden

                txtInfoEquityGroup.Visibility = Visibility.Hidden
                ' The field is emptied when hidden. The other branch shows it again but does
                ' not restore a value.
                txtEquityGroup.Text = ""
                txtEquityGroup.Visibility = Visibility.Hidden

                txtInfoNoncontrollingInterest.Visibility = Visibility.Hidden
                txtNoncontrollingInterest.Text = ""
                txtNoncontrollingInterest.Visibility = Visibility.Hidden

            Case "Eenmanszaak", "Maatschap", "Commanditaire vennootschap", "Vennootschap onder firma"

                sResultDirectorsParticipationsActiveTabFinancialFixedAssets = "N"

                cmbFinancialStatementType.IsEnabled = False
                cmbAlgemeenGrondslagType.IsEnabled = False

                cmdBalansVerwerkenResultaat.ToolTip = "Voeg het resultaat toe aan de post eigen vermogen onderneming natuurlijke personen..."

                cmdBalansSpecificatieAandelenkapitaal.Visibility = Visibility.Hidden
                cmdBalansSpecificatieEigenVermogenOndernemingNatuurlijkePersonen.Visibility = Visibility.Visible

                cmdWenvNaarToelichtingResultaatGewoneBedrijfsuitoefeningVoorBelastingen.Visibility = Visibility.Hidden
                cmdWenvNaarToelichtingResultaatAandeelDerden.Visibility = Visibility.Hidden
                cmdWenvNaarToelichtingBuitengewoonResultaat.Visibility = Visibility.Hidden

                cmdWenvNaarToelichtingPriveGebruikEigenBedrijf.IsEnabled = True

                txtInfoToelichtingBalans1.Text = "Eigen vermogen onderneming natuurlijke personen, specificatie"

                cmdEquityBusinessNaturalPersonSpecification.Visibility = Visibility.Visible
                cmdToelichtingBalansAandelenkapitaal.Visibility = Visibility.Hidden

                'WenV-toelichting naar exceptioneel resultaat niet meer tonen voor natuurlijke personen en eenmanszaken
                expToelichtingWenvBuitengewoonResultaat.Visibility = Visibility.Collapsed

                txtInfoOverigeToelichtingen1.Text = "Vennoten"
                cmdDirectorsSupervisoryDirectorsSpecification.Visibility = Visibility.Hidden
                cmdLoansAdvancesGuaranteesOnBehalfOfDirectorsSpecification.Visibility = Visibility.Hidden
                cmdPartnersSpecification.Visibility = Visibility.Visible

                cmdBalansNaarToelichtingAandeelDerden.Visibility = Visibility.Visible
                cmdBalansNaarToelichtingGroepsvermogen.Visibility = Visibility.Visible

                txtInfoEquityGroup.Visibility = Visibility.Visible
                txtEquityGroup.Visibility = Visibility.Visible

                txtInfoNoncontrollingInterest.Visibility = Visibility.Visible
                txtNoncontrollingInterest.Visibility = Visibility.Visible

            Case Else
                Exit Sub

        End Select

        Dim drElementen() As DataRow

        drElementen = PMfuncties.PMdtElementen.Select("RechtsvormID<>''")

        For Each drRow As DataRow In drElementen

            sCode = drRow.Item("ID").ToString

            If drRow.Item("ElementType").ToString = "E" Then

                Try

                    ' The control is found by prefix plus element ID, tried as txt, then chk,
                    ' then cmb. A DatePicker is therefore reached only if it carries one of
                    ' these three prefixes.
                    Dim ob As Object = Me.FindName("txt" + sCode)

                    If ob Is Nothing Then

                        ob = Me.FindName("chk" + sCode)


                        If ob Is Nothing Then
                            ob = Me.FindName("cmb" + sCode)
                        End If

                    End If

                    If ob Is Nothing Then
                        ' An element without a matching control is skipped. Any exception
                        ' raised for one element is swallowed, so the loop goes on with the
                        ' next one.
                        Exit Try
                    End If

                    bRechtsvormIsEnabled = True
                    Dim bVisibility As Visibility = Visibility.Visible
                    Dim bUnhideElement As Boolean = False
                    ' Only rows with a non-empty RechtsvormID are visited, so elements without
                    ' one are never touched. A row marked with the other form's code is
                    ' disabled or hidden. The text of such a row may also be cleared below.
                    If drRow.Item("RechtsvormID").ToString <> sResultDirectorsParticipationsActiveTabFinancialFixedAssets Then
                        bUnhideElement = True
                        bRechtsvormIsEnabled = False
                        bVisibility = Visibility.Hidden
                    End If


                    If TypeOf (ob) Is TextBox Then
                        Dim txtbobj As TextBox = CType(ob, TextBox)

                        ' The text boxes listed here, together with their txtInfo label, are
                        ' hidden rather than disabled, so they vanish for the other legal
                        ' form. Every other text box only loses IsEnabled.
                        If (txtbobj.Name = txtShareCapital.Name) Or (txtbobj.Name = txtEquityBusinessNaturalPersons.Name) Or (txtbobj.Name = txtNumberOfDirectorsInFTEs.Name) Or (txtbobj.Name = txtNumberOfPartnersInFTEs.Name) Or
                    (txtbobj.Name = txtLoansAdvancesGuaranteesOnBehalfOfDirectorsDisclosure.Name) Or (txtbobj.Name = txtRemunerationManagingDirectorsCurrentFormer.Name) Or (txtbobj.Name = txtRemunerationSupervisoryDirectorsCurrentFormer.Name) Or
                        (txtbobj.Name = txtRemunerationManagingSupervisoryDirectorsExemptionDescription.Name) Or (txtbobj.Name = txtResultBeforeTaxOrdinaryActivities.Name) Or (txtbobj.Name = txtIncomeTaxExpenseOrdinaryActivities.Name) Or
                        (txtbobj.Name = txtResultOrdinaryActivities.Name) Or (txtbobj.Name = txtResultAfterTaxOrdinaryActivities.Name) Or (txtbobj.Name = txtResultExtraordinaryItems.Name) Or (txtbobj.Name = txtResultAfterTaxExtraordinaryItems.Name) Or
                        (txtbobj.Name = txtIncomeTaxExpenseExtraordinaryItems.Name) Or (txtbobj.Name = txtTotalResult.Name) Or (txtbobj.Name = txtNetResultAfterTax.Name) Or
                        (txtbobj.Name = txtResultBeforeTaxOrdinaryActivitiesDisclosure.Name) Or (txtbobj.Name = txtResultOrdinaryActivitiesDisclosure.Name) Or (txtbobj.Name = txtResultAfterTaxExtraordinaryItemsDisclosure.Name) Or
                        (txtbobj.Name = txtNetResultAfterTaxDisclosure.Name) Or (txtbobj.Name = txtTotalResultDisclosure.Name) Then
                            txtbobj.Visibility = bVisibility

                            Dim ob2 As Object = Me.FindName("txtInfo" + sCode)
                            If ob2 IsNot Nothing Then
                                DirectCast(ob2, TextBlock).Visibility = bVisibility
                            End If
                        Else
                            txtbobj.IsEnabled = bRechtsvormIsEnabled
                        End If

                        If bUnhideElement = True Then
                            sString = drRow.Item("DataType").ToString
                            ' Text is cleared only for data types other than these four. A
                            ' hidden or disabled field of type string, date, integer or
                            ' decimal keeps its value.
                            If (sString <> "string") And (sString <> "date") And (sString <> "integer") And (sString <> "decimal") Then
                                txtbobj.Text = ""
                            End If
                        End If

                    ElseIf TypeOf (ob) Is CheckBox Then
                        Dim chkbobj As CheckBox = CType(ob, CheckBox)
                        chkbobj.IsEnabled = bRechtsvormIsEnabled

                    ElseIf TypeOf (ob) Is ComboBox Then
                        Dim cmbobj As ComboBox = CType(ob, ComboBox)
                        cmbobj.IsEnabled = bRechtsvormIsEnabled

                    ElseIf TypeOf (ob) Is BRANODEX.DatePicker Then
                        Dim dtpobj As BRANODEX.DatePicker = CType(ob, BRANODEX.DatePicker)
                        dtpobj.IsEnabled = bRechtsvormIsEnabled

                    End If

                Catch ex As Exception

                End Try

            End If

        Next

        ' Totals are recalculated only after every field has been hidden, disabled or cleared
        ' for the new legal form.
        TotaalTellingBalans(True)
        ResultaatTellingWenV(True)

        ' Grids are only ever enabled here, never disabled. When bGecontroleerd is True, they
        ' keep whatever state they already have.
        If bGecontroleerd = False Then
            grdBalans.IsEnabled = True
            grdToelichtingBalans.IsEnabled = True
            grdWenv.IsEnabled = True
            grdToelichtingWenv.IsEnabled = True
            grdOverigeToelichtingen.IsEnabled = True
        End If

    End Sub

    ''' <summary>
    ''' Returns True when the data type is not in PMdtDataTypen. On failure it fills
    ''' sTekstOmschrijvingDataTypeFout only when bHaalOmschrijvingFout is set.
    ''' </summary>
    Private Function CheckWaardeObvDataType(ByVal sWaarde As String, ByVal sDataType As String, ByVal bHaalOmschrijvingFout As Boolean) As Boolean

        Dim bOk As Boolean = True
        Dim bWaardeOk As Boolean = True

        sTekstOmschrijvingDataTypeFout = ""

        Dim drs() As DataRow = PMfuncties.PMdtDataTypen.Select("ID='" & sDataType & "'")

        If drs.Count <> 0 Then

            Dim drDataType As DataRow = drs.First

            Dim sType As String = drDataType.Item("Type").ToString
            ' Lengte must hold a number; an implicit conversion of "" throws.
            Dim iLengte As Integer = drDataType.Item("Lengte").ToString
            Dim bLengteVerplicht As Boolean = False
            ' These optional flags stay False when the column is missing or DBNull, because the
            ' failed cast is caught.
            Try
                bLengteVerplicht = drDataType.Item("LengteVerplicht")
            Catch ex As Exception
            End Try

            Dim bAlfabetisch As Boolean = False
            Try
                bAlfabetisch = drDataType.Item("Alfabetisch")
            Catch ex As Exception
            End Try

            Dim sStringFormat As String = drDataType.Item("StringFormat").ToString
            Dim sDecimalen As String = drDataType.Item("Decimalen").ToString
            Dim bPositief As Boolean = False
            Try
                bPositief = drDataType.Item("Positief")
            Catch ex As Exception
            End Try
            Dim bNegatief As Boolean = False
            Try
                bNegatief = drDataType.Item("Negatief")
            Catch ex As Exception
            End Try

            Dim sMin As String = drDataType.Item("Min").ToString
            Dim sMax As String = drDataType.Item("Max").ToString
            Dim sMaxVoor As String = ""

            Dim bDecimalenInMinOfMax As Boolean = False
            Dim iLengteIncDecSeparatorEnDecimalen As Integer = iLengte
            ' The allowance includes the separator and the decimals: Lengte 8 with Decimalen 2
            ' allows 11 characters, e.g. "12345678,90".
            If sDecimalen <> "" Then iLengteIncDecSeparatorEnDecimalen = iLengte + 1 + CInt(sDecimalen)

            ' Length is checked before type, for every type except B. Type B values are never
            ' checked at all.
            If sType <> "B" And (sWaarde.Length > iLengteIncDecSeparatorEnDecimalen Or (bLengteVerplicht And sWaarde.Length <> iLengteIncDecSeparatorEnDecimalen)) Then
                bWaardeOk = False
            ElseIf sType = "B" Then

            ElseIf sType = "A" Then

                If bAlfabetisch Then
                    If CheckAlfabetisch(sWaarde) = False Then bWaardeOk = False
                End If

                If sDataType = "email" Then
                    If ((sWaarde.Count - sWaarde.Replace("@", "").Count) <> 1) Or sWaarde.Length < 6 Or sWaarde.Substring(0, 1) = "@" Or sWaarde.Substring(sWaarde.Length - 1, 1) = "@" Then bWaardeOk = False
                End If

            ElseIf sType = "N" Then
                If IsNumeric(sWaarde) = False Then
                    bWaardeOk = False
                Else
                    ' The sign is restricted only when exactly one of Positief and Negatief is
                    ' set. Zero passes either way.
                    If bPositief And bNegatief = False Then
                        If CDbl(sWaarde) < 0 Then bWaardeOk = False
                    ElseIf bPositief = False And bNegatief Then
                        If CDbl(sWaarde) > 0 Then bWaardeOk = False
                    End If
                    If sDecimalen = "" Then
                        ' Any "." or "," is rejected here, including thousands separators. The
                        ' flag is passed on to build the error text.
                        If sWaarde.IndexOf(".") <> -1 Or sWaarde.IndexOf(",") <> -1 Then
                            bWaardeOk = False
                            bDecimalenInMinOfMax = True
                        Else
                            If sMax <> "" Then
                                Dim lMax As Long = CLng(sMax)
                                Dim lCheckWaarde As Long = CLng(sWaarde)
                                If lCheckWaarde > lMax Then
                                    If sMaxVoor <> "" Then
                                        Dim lMaxVoor As Long = CLng(sMaxVoor)
                                        If lCheckWaarde < lMaxVoor Then bWaardeOk = False
                                    Else
                                        bWaardeOk = False
                                    End If
                                End If
                            End If
                            If sMin <> "" Then
                                Dim lMin As Long = CLng(sMin)
                                If CLng(sWaarde) < lMin Then bWaardeOk = False
                            End If
                            ' The check-digit test runs only for these two types, after the range
                            ' checks.
                            If (sDataType = "SoFinr" Or sDataType = "vpbnr") AndAlso Not CheckElfProef(sWaarde, iLengte) Then
                                bWaardeOk = False
                            End If
                        End If
                    ElseIf sWaarde.IndexOf(".") > -1 Or sWaarde.IndexOf(",") > -1 Then
                        If sMax <> "" Then
                            Dim dMax As Double = CDbl(sMax)
                            If CDbl(sWaarde) > dMax Then
                                bWaardeOk = False
                            End If
                        End If
                        If sMin <> "" Then
                            Dim dMin As Double = CDbl(sMin)
                            If CDbl(sWaarde) < dMin Then
                                bWaardeOk = False
                            End If
                        End If
                    Else
                        bWaardeOk = False
                    End If

                End If

            ElseIf sType = "D" Then
                Try
                    ' Accepts anything Convert.ToDateTime parses under the current culture.
                    Convert.ToDateTime(sWaarde)
                Catch ex As Exception
                    bWaardeOk = False
                End Try
            End If

            If bWaardeOk = False And bHaalOmschrijvingFout Then HaalOmschrijvingDataTypeFout(bDecimalenInMinOfMax, sDataType, sType, iLengte, bLengteVerplicht, bAlfabetisch, sStringFormat, sDecimalen, bPositief, bNegatief, sMin, sMax, sMaxVoor)

            bOk = bWaardeOk
        End If

        Return bOk
    End Function

    Private Function HaalSpecifiekTotaalBedragUitDataTable(ByVal dt As DataTable, ByVal sID As String, ByVal sKolom As String, ByVal bBetreftVorigePeriode As Boolean) As String

        Dim sWaardeResultaat As String = ""
        Dim dWaardeResultaat As Double = 0
        Dim iTeller As Integer = 0
        Dim datarows() As DataRow = dt.Select("ID='" & sID & "' AND IsVorigePeriode=" & IIf(bBetreftVorigePeriode, "1", "0"))

        For Each datarow As DataRow In datarows
            If dt.Columns(sKolom).DataType Is GetType(String) Then datarow.Item(sKolom) = datarow.Item(sKolom).ToString.Trim
            Dim sWaardeTemp As String = datarow.Item(sKolom).ToString
            If sWaardeTemp <> "" Then
                If IsNumeric(sWaardeTemp) Then
                    dWaardeResultaat += CDbl(sWaardeTemp)
                    iTeller += 1
                End If
            End If
        Next
        ' Returns "" rather than "0" when no numeric value was found, so an empty total differs
        ' from a zero total. For example, "10", "abc" and "5,5" give 15.5 under a comma-decimal
        ' culture; "abc" is skipped silently.
        If iTeller <> 0 Then sWaardeResultaat = dWaardeResultaat.ToString
        Return sWaardeResultaat
    End Function

    ''' <summary>
    ''' Maps the Name of the clicked button to what the notes screen shows. It fills sTitel1
    ''' (section heading), sTitel2 (table title), sKolommen (grid layout) and exactly one of the
    ''' four ...MeervoudigID data keys. The other three keys are not touched, so they keep whatever
    ''' an earlier call left in them.
    ''' </summary>
    Private Sub HaalAlleKnopInfo(ByVal sSender As String)
        ' Stays 0 when no Case matches, which leaves sTitel1 without a heading.
        Dim iTemp As Integer = 0
        Dim sTemp As String = ""
        ' Titles and layout are cleared on every call. If sSender matches no Case, sKolommen and
        ' sTitel2 stay empty and sTitel1 gets no heading.
        sKolommen = ""
        sTitel1 = ""
        sTitel2 = ""

        Select Case sSender

            ' Two buttons lead to the same table here. The key is written as a literal because
            ' stripping "cmd" from the second button's Name would give a different key.
            Case cmdParticipatingInterestsSpecification.Name, cmdBalansSpecificatieDeelnemingen.Name
                iTemp = 1
                sTitel2 = "Belangen in deelnemingen"
                sToelichtingBalansMeervoudigID = "ParticipatingInterestsSpecification"
                ' Each column is "FieldName;width;header", and columns are joined by commas. None
                ' of the headers here contain a comma or semicolon. The same holds for every
                ' layout in this method, since those characters separate the parts. The title in
                ' sTitel2 may contain commas because it is not part of this list.
                sKolommen = "EntityName;250;Naam (incl rechtsvorm)," &
                "EntityLocation;150;Plaats," &
                "RegistrationChamberOfCommerce;150;KvK-nummer," &
                "EntityInterestInShareCapital;150;Aandeel in kapitaal," &
                "EntityInterestInVotingRights;150;Aandeel in stemrecht," &
                "EntityDateLastFinancialStatements;150;Datum laatste jaarrek," &
                "EntityEquityLastFinancialStatements;150;Eigen vermogen laatste jaarrekening," &
                "EntityResultsLastFinancialStatements;150;Resultaat laatste jaarrekening," &
                "EntityReasonNonConsolidation;150;Reden niet-consolideren," &
                "EntityLiabilityDisclosure;150;Aansprakelijkheidsstelling," &
                "EntityAccumulatedLosses;150;Niet verwerkte verliezen," &
                "EntityReasonDeviationNetAssetValue;225;Afwijking vermogensmutatiemethode"

                            '*****************************Algemeen*****************************
            Case cmdAlgemeenSpecificatieConsolidatieVolledig.Name
                iTemp = 6
                sTitel2 = "Rechtspersonen volledig in consolidatie betrokken"
                sToelichtingBalansMeervoudigID = "ConsolidationFullyIncludedSpecification"
                sKolommen = "EntityName;250;Naam (incl rechtsvorm)," &
                "EntityLocation;150;Plaats," &
                "RegistrationChamberOfCommerce;150;KvK-nummer," &
                "EntityInterestInShareCapital;150;Aandeel in kapitaal," &
                "EntityInterestInVotingRights;150;Aandeel in stemrecht," &
                "EntityReasonConsolidation;200;Reden consolideren," &
                "EntityReasonUseDifferentAccountingPoliciesThanConsolidated;200;Andere grondslagen"

            ' This has the same column layout as the fully consolidated table above. Only sTitel2
            ' and the data key tell the two apart.
            Case cmdAlgemeenSpecificatieConsolidatieDeels.Name
                iTemp = 6
                sTitel2 = "Rechtspersonen volledig in consolidatie betrokken, voor het deel evenredig aan het gehouden bedrag"
                sToelichtingBalansMeervoudigID = "ConsolidationPartiallyIncludedSpecification"
                sKolommen = "EntityName;250;Naam (incl rechtsvorm)," &
                "EntityLocation;150;Plaats," &
                "RegistrationChamberOfCommerce;150;KvK-nummer," &
                "EntityInterestInShareCapital;150;Aandeel in kapitaal," &
                "EntityInterestInVotingRights;150;Aandeel in stemrecht," &
                "EntityReasonConsolidation;200;Reden consolideren," &
                "EntityReasonUseDifferentAccountingPoliciesThanConsolidated;200;Andere grondslagen"

            Case cmdAlgemeenSpecificatieGeenConsolidatieDochtermaatschappijen.Name
                iTemp = 7
                sTitel2 = "Dochtermaatschappijen zonder rechtspersoonlijkheid (die niet eerder zijn gemeld)"
                sToelichtingBalansMeervoudigID = "NonConsolidationSubsidiaryWithoutCorporateRightsSpecification"
                sKolommen = "EntityName;250;Naam (incl rechtsvorm)," &
                "EntityLocation;150;Plaats," &
                "RegistrationChamberOfCommerce;150;KvK-nummer," &
                "EntityInterestInShareCapital;150;Aandeel in kapitaal," &
                "EntityInterestInVotingRights;150;Aandeel in stemrecht," &
                "EntityDateLastFinancialStatements;150;Datum laatste jaarrek," &
                "EntityEquityLastFinancialStatements;150;Eigen vermogen laatste jaarrekening," &
                "EntityResultsLastFinancialStatements;150;Resultaat laatste jaarrekening," &
                "EntityReasonNonConsolidation;150;Reden niet-consolideren"

            Case cmdAlgemeenSpecificatieGeenConsolidatieNettovermogenswaarde.Name
                iTemp = 7
                sTitel2 = "Rechtspersonen en vennootschappen opgenomen tegen nettovermogenswaarde"
                sToelichtingBalansMeervoudigID = "NonConsolidationInterestAtNetAssetValueSpecification"
                sKolommen = "EntityName;250;Naam (incl rechtsvorm)," &
                "EntityLocation;150;Plaats," &
                "RegistrationChamberOfCommerce;150;KvK-nummer," &
                "EntityInterestInShareCapital;150;Aandeel in kapitaal," &
                "EntityInterestInVotingRights;150;Aandeel in stemrecht," &
                "EntityDateLastFinancialStatements;150;Datum laatste jaarrek," &
                "EntityEquityLastFinancialStatements;150;Eigen vermogen laatste jaarrekening," &
                "EntityResultsLastFinancialStatements;150;Resultaat laatste jaarrekening," &
                "EntityReasonNonConsolidation;150;Reden niet-consolideren"

            Case cmdAlgemeenSpecificatieGeenConsolidatieMeerDan20Procent.Name
                iTemp = 7
                sTitel2 = "Rechtspersonen waarin voor meer dan 20% wordt deelgenomen (die niet eerder zijn gemeld)"
                sToelichtingBalansMeervoudigID = "NonConsolidationInterestNotIncludedInOtherCategoriesSpecification"
                sKolommen = "EntityName;250;Naam (incl rechtsvorm)," &
                "EntityLocation;150;Plaats," &
                "RegistrationChamberOfCommerce;150;KvK-nummer," &
                "EntityInterestInShareCapital;150;Aandeel in kapitaal," &
                "EntityInterestInVotingRights;150;Aandeel in stemrecht," &
                "EntityDateLastFinancialStatements;150;Datum laatste jaarrek," &
                "EntityEquityLastFinancialStatements;150;Eigen vermogen laatste jaarrekening," &
                "EntityResultsLastFinancialStatements;150;Resultaat laatste jaarrekening," &
                "EntityReasonNonConsolidation;150;Reden niet-consolideren"

                            '**************************Balans specificaties************************
            Case cmdEquityBusinessNaturalPersonSpecification.Name, cmdBalansSpecificatieEigenVermogenOndernemingNatuurlijkePersonen.Name
                iTemp = 1
                sTitel2 = "Eigen vermogen onderneming natuurlijke personen"
                sToelichtingBalansMeervoudigID = "EquityBusinessNaturalPersonSpecification"
                ' This table uses the nlcd_-prefixed field names for first name, family name and
                ' birth date. The directors and partners tables use FirstName, FamilyName and
                ' DateOfBirth instead, so the two sets of names are not interchangeable.
                sKolommen = "EquityBusinessNaturalPerson;125;Eigen vermogen," &
                "nlcd_FirstName;175;Voornamen," &
                "nlcd_FamilyName;175;Achternaam," &
                "nlcd_DateOfBirth;125;Geboortedatum"

            Case cmdSecuritiesRegisterBoundGoodsSpecification.Name
                iTemp = 1
                sTitel2 = "Zekerheden die betrekking hebben op registergoederen"
                ' The data key is the button's Name with its first three characters ("cmd")
                ' removed. For example, "cmdSecuritiesRegisterBoundGoodsSpecification" becomes
                ' "SecuritiesRegisterBoundGoodsSpecification". Renaming this control therefore
                ' also changes the stored key, not just the match in this Case.
                sToelichtingBalansMeervoudigID = sSender.Substring(3)
                sKolommen = "ObjectSecurities;375;Object," &
                "RankSecurities;50;Rang," &
                "ValueSecurities;125;Hoogte inschrijving"

            Case cmdSecuritiesNotRegisterBoundGoodsSpecification.Name
                iTemp = 1
                sTitel2 = "Zekerheden die betrekking hebben op niet-registergoederen"
                sToelichtingBalansMeervoudigID = sSender.Substring(3)
                sKolommen = "SecuritiesDescription;550;Omschrijving zekerheden"

            Case cmdRentContractsSpecification.Name
                iTemp = 1
                sTitel2 = "Huur- en pachtcontracten"
                sToelichtingBalansMeervoudigID = sSender.Substring(3)
                sKolommen = "ObjectIdentificationRentContracts;175;Identificatie object," &
                "RentCostsYearlyRentContracts;125;Huursom per jaar," &
                "FixedMaturityRentContracts;90;Vaste looptijd," &
                "MaturityInMonthsRentContracts;125;Looptijd in maanden," &
                "ClosingDateRentContracts;125;Einddatum"

            Case cmdContractsOperatingLeaseSpecification.Name
                iTemp = 1
                sTitel2 = "Operationele leasecontracten waarbij de totale waarde van het oorspronkelijke activum meer dan € 50.000,- bedraagt"
                sToelichtingBalansMeervoudigID = sSender.Substring(3)
                sKolommen = "IdentificationNumber;150;Identificatienummer," &
                "ContractsOperatingLeaseNameCompany;225;Naam maatschappij," &
                "ObligatoryLeaseContractYearly;125;Jaarverplichting," &
                "FixedMaturityLeaseContracts;90;Vaste looptijd," &
                "MaturityInMonthsContractsOperatingLease;125;Looptijd in maanden," &
                "ClosingDateContractsOperatingLease;125;Einddatum"

                            '*****************************Balans bancair Registergoederen*****************************

            Case cmdBusinessPremisesWithSoilSpecification.Name, cmdBalansSpecificatieGebouwen.Name
                iTemp = 2
                sTitel2 = "Uitsplitsing onroerend goed"
                ' Register goods write their key to
                ' sToelichtingBalansBancairRegistergoederenMeervoudigID rather than
                ' sToelichtingBalansMeervoudigID, even though their buttons share naming with the
                ' balance specification buttons.
                sToelichtingBalansBancairRegistergoederenMeervoudigID = "BusinessPremisesWithSoilSpecification"
                sKolommen = "RegistryNumberRegisterBoundGood;150;Registernummer," &
                "PurchaseValueRegisterBoundGood;100;Aanschafwaarde," &
                "PurchaseYearRegisterBoundGood;100;Aanschafjaar," &
                "ValuePurposesValuationOfImmovablePropertyActRegisterBoundGood;100;WOZ-waarde," &
                "DateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood;125;Datum WOZ-waarde," &
                "BalanceSheetValueRegisterBoundGood;100;Boekwaarde," &
                "AmortisationMethodRegisterBoundGood;200;Afschrijvingsmethode"

            Case cmdAircraftsSpecification.Name, cmdBalansSpecificatieVliegtuigen.Name
                iTemp = 2
                sTitel2 = "Uitsplitsing vliegtuigen"
                sToelichtingBalansBancairRegistergoederenMeervoudigID = "AircraftsSpecification"
                sKolommen = "RegistryNumberRegisterBoundGood;150;Registernummer," &
                "PurchaseValueRegisterBoundGood;125;Aanschafwaarde," &
                "PurchaseYearRegisterBoundGood;100;Aanschafjaar," &
                "BalanceSheetValueRegisterBoundGood;125;Boekwaarde," &
                "AmortisationMethodRegisterBoundGood;150;Afschrijvingsmethode"

            Case cmdShipsSpecification.Name, cmdBalansSpecificatieSchepen.Name
                iTemp = 2
                sTitel2 = "Uitsplitsing schepen"
                sToelichtingBalansBancairRegistergoederenMeervoudigID = "ShipsSpecification"
                sKolommen = "RegistryNumberRegisterBoundGood;150;Registernummer," &
                "PurchaseValueRegisterBoundGood;125;Aanschafwaarde," &
                "PurchaseYearRegisterBoundGood;100;Aanschafjaar," &
                "BalanceSheetValueRegisterBoundGood;125;Boekwaarde," &
                "AmortisationMethodRegisterBoundGood;150;Afschrijvingsmethode"

                            '**************************Balans bancair vorderingen******************************

            Case cmdReceivablesShareholdersParticipatingInterestsNoncurrentSpecification.Name,
                    cmdBalansSpecificatieLanglopendeVorderingenParticipanten.Name
                iTemp = 3
                sTitel2 = "Langlopende vorderingen (> 1 jaar) op participanten en op maatschappijen waarin wordt deelgenomen"
                sToelichtingBalansBancairVorderingenMeervoudigID = "ReceivablesShareholdersParticipatingInterestsNoncurrentSpecification"
                ' Only the heading group, title and key are set here. The receivables layout is
                ' assigned after the Select from this marker.
                sTemp = "BancairVorderingen"

            Case cmdReceivablesGroupCompaniesNoncurrentSpecification.Name,
                    cmdBalansSpecificatieLanglopendeVorderingenGroepsmaatschappijen.Name
                iTemp = 3
                sTitel2 = "Langlopende vorderingen (> 1 jaar) op groepsmaatschappijen"
                sToelichtingBalansBancairVorderingenMeervoudigID = "ReceivablesGroupCompaniesNoncurrentSpecification"
                sTemp = "BancairVorderingen"

            Case cmdReceivablesOtherRelatedPartiesNoncurrentSpecification.Name,
                    cmdBalansSpecificatieLanglopendeVorderingenOverigeVerbondenPartijen.Name
                iTemp = 3
                sTitel2 = "Langlopende vorderingen (> 1 jaar) op overige verbonden maatschappijen"
                sToelichtingBalansBancairVorderingenMeervoudigID = "ReceivablesOtherRelatedPartiesNoncurrentSpecification"
                sTemp = "BancairVorderingen"

            Case cmdFinancialFixedAssetsOtherNoncurrentSpecification.Name,
                    cmdBalansSpecificatieLanglopendeVorderingenOverige.Name
                iTemp = 3
                sTitel2 = "Overige langlopende vorderingen (> 1 jaar) behorend tot de financiële vaste tallano"
                sToelichtingBalansBancairVorderingenMeervoudigID = "FinancialFixedAssetsOtherNoncurrentSpecification"
                sTemp = "BancairVorderingen"

            Case cmdReceivablesShareholdersParticipatingInterestsCurrentSpecification.Name,
                    cmdBalansSpecificatieKortlopendeVorderingenParticipanten.Name
                iTemp = 3
                sTitel2 = "Kortlopende vorderingen op participanten en op maatschappijen waarin wordt deelgenomen"
                sToelichtingBalansBancairVorderingenMeervoudigID = "ReceivablesShareholdersParticipatingInterestsCurrentSpecification"
                sTemp = "BancairVorderingen"

            Case cmdReceivablesGroupCompaniesCurrentSpecification.Name,
                    cmdBalansSpecificatieKortlopendeVorderingenGroepsmaatschappijen.Name
                iTemp = 3
                sTitel2 = "Kortlopende vorderingen op groepsmaatschappijen"
                sToelichtingBalansBancairVorderingenMeervoudigID = "ReceivablesGroupCompaniesCurrentSpecification"
                sTemp = "BancairVorderingen"

            Case cmdReceivablesOtherRelatedPartiesCurrentSpecification.Name,
                    cmdBalansSpecificatieKortlopendeVorderingenOverigeVerbondenPartijen.Name
                iTemp = 3
                sTitel2 = "Kortlopende vorderingen op overige verbonden maatschappijen"
                sToelichtingBalansBancairVorderingenMeervoudigID = "ReceivablesOtherRelatedPartiesCurrentSpecification"
                sTemp = "BancairVorderingen"

            Case cmdReceivablesOtherCurrentSpecification.Name,
                    cmdBalansSpecificatieKortlopendeVorderingenOverige.Name
                iTemp = 3
                sTitel2 = "Overige kortlopende vorderingen"
                sToelichtingBalansBancairVorderingenMeervoudigID = "ReceivablesOtherCurrentSpecification"
                sTemp = "BancairVorderingen"

                            '**************************Balans bancair verplichtingen*****************************

            Case cmdSubordinatedLoansNoncurrentSpecification.Name,
                    cmdBalansSpecificatieLanglopendeSchuldenAchtergestelde.Name
                iTemp = 4
                sTitel2 = "Langlopende achtergestelde (> 1 jaar) schulden"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "SubordinatedLoansNoncurrentSpecification"
                ' "BancairSchuldenAfwijkend" selects the debt layout that includes the credit
                ' limit columns.
                sTemp = "BancairSchuldenAfwijkend"

            Case cmdPayablesShareholdersParticipatingInterestsNoncurrentSpecification.Name,
                    cmdBalansSpecificatieLanglopendeSchuldenParticipanten.Name
                iTemp = 4
                sTitel2 = "Langlopende schulden (> 1 jaar) aan participanten en op maatschappijen waarin wordt deelgenomen"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "PayablesShareholdersParticipatingInterestsNoncurrentSpecification"
                sTemp = "BancairSchulden"

            Case cmdPayablesGroupCompaniesNoncurrentSpecification.Name,
                    cmdBalansSpecificatieLanglopendeSchuldenGroepsmaatschappijen.Name
                iTemp = 4
                sTitel2 = "Langlopende schulden (> 1 jaar) aan groepsmaatschappijen"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "PayablesGroupCompaniesNoncurrentSpecification"
                sTemp = "BancairSchulden"

            Case cmdPayablesOtherPartiesNoncurrentSpecification.Name,
                    cmdBalansSpecificatieLanglopendeSchuldenOverigeVerbondenPartijen.Name
                iTemp = 4
                sTitel2 = "Langlopende schulden (> 1 jaar) aan overige verbonden maatschappijen"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "PayablesOtherPartiesNoncurrentSpecification"
                sTemp = "BancairSchulden"

            Case cmdBankOverdraftsNoncurrentSpecification.Name,
                    cmdBalansSpecificatieLanglopendeSchuldenKredietinstellingen.Name
                iTemp = 4
                sTitel2 = "Langlopende schulden (> 1 jaar) aan kredietinstellingen"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "BankOverdraftsNoncurrentSpecification"
                sTemp = "BancairSchuldenAfwijkend"

            Case cmdPayablesOtherNoncurrentSpecification.Name,
                    cmdBalansSpecificatieLanglopendeSchuldenOverige.Name
                iTemp = 4
                sTitel2 = "Overige langlopende schulden (> 1 jaar)"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "PayablesOtherNoncurrentSpecification"
                sTemp = "BancairSchulden"

            Case cmdSubordinatedLoansCurrentSpecification.Name,
                    cmdBalansSpecificatieKortlopendeSchuldenAchtergestelde.Name
                iTemp = 4
                sTitel2 = "Kortlopende achtergestelde schulden"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "SubordinatedLoansCurrentSpecification"
                sTemp = "BancairSchuldenAfwijkend"

            Case cmdPayablesShareholdersParticipatingInterestsCurrentSpecification.Name,
                    cmdBalansSpecificatieKortlopendeSchuldenParticipanten.Name
                iTemp = 4
                sTitel2 = "Kortlopende schulden aan participanten en op maatschappijen waarin wordt deelgenomen"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "PayablesShareholdersParticipatingInterestsCurrentSpecification"
                sTemp = "BancairSchulden"

            Case cmdPayablesGroupCompaniesCurrentSpecification.Name,
                    cmdBalansSpecificatieKortlopendeSchuldenGroepsmaatschappijen.Name
                iTemp = 4
                sTitel2 = "Kortlopende schulden aan groepsmaatschappijen"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "PayablesGroupCompaniesCurrentSpecification"
                sTemp = "BancairSchulden"

            Case cmdPayablesOtherRelatedPartiesCurrentSpecification.Name,
                    cmdBalansSpecificatieKortlopendeSchuldenOverigeVerbondenPartijen.Name
                iTemp = 4
                sTitel2 = "Kortlopende schulden aan overige verbonden maatschappijen"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "PayablesOtherRelatedPartiesCurrentSpecification"
                sTemp = "BancairSchulden"

            Case cmdBankOverdraftsCurrentSpecification.Name,
                    cmdBalansSpecificatieKortlopendeSchuldenKredietinstellingen.Name
                iTemp = 4
                sTitel2 = "Kortlopende schulden aan kredietinstellingen"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "BankOverdraftsCurrentSpecification"
                sTemp = "BancairSchuldenAfwijkend"

            Case cmdPayablesOtherCurrentSpecification.Name,
                    cmdBalansSpecificatieKortlopendeSchuldenOverige.Name
                iTemp = 4
                sTitel2 = "Overige kortlopende schulden"
                sToelichtingBalansBancairVerplichtingenMeervoudigID = "PayablesOtherCurrentSpecification"
                sTemp = "BancairSchulden"

                            '**************************Overige Toelichtingen*****************************
            Case cmdDirectorsSupervisoryDirectorsSpecification.Name
                iTemp = 5
                sTitel2 = "Bestuurders en commissarissen"
                ' The directors, partners and director loan tables write their key to
                ' sOverigeToelichtingenMeervoudigID, taken from the button Name without "cmd".
                sOverigeToelichtingenMeervoudigID = sSender.Substring(3)
                sKolommen = "FirstName;175;Voornamen," &
                "FamilyName;175;Achternaam," &
                "DateOfBirth;125;Geboortedatum," &
                "DirectorsRegistrationChamberOfCommerce;125;KvK-nummer," &
                "DirectorType;155;Type," &
                "IsCommissaris;90;Commissaris?," &
                "IsVoormaligBestuurderOfCommissaris;90;Voormalig?"

            Case cmdPartnersSpecification.Name
                iTemp = 5
                sTitel2 = "Vennoten"
                sOverigeToelichtingenMeervoudigID = sSender.Substring(3)
                sKolommen = "FirstName;175;Voornamen," &
                "FamilyName;175;Achternaam," &
                "DateOfBirth;125;Geboortedatum"

            Case cmdLoansAdvancesGuaranteesOnBehalfOfDirectorsSpecification.Name
                iTemp = 5
                sTitel2 = "Leningen, voorschotten en garanties ten behoeve van bestuurders en commissarissen"
                sOverigeToelichtingenMeervoudigID = sSender.Substring(3)
                ' This table has no name columns. The person is described only through the
                ' commissaris, former and type columns.
                sKolommen = "IsCommissaris;90;Commissaris?," &
                "IsVoormaligBestuurderOfCommissaris;90;Voormalig?," &
                "LoansAdvancesGuaranteesOnBehalfOfDirectorsTypeDirector;155;Type persoon," &
                "IsLening;75;Lening?," &
                "IsVoorschot;75;Voorschot?," &
                "IsGarantie;75;Garantie?," &
                "LoansAdvancesGuaranteesOnBehalfOfDirectorsOutstandingAmount;100;Openstaand bedrag," &
                "LoansAdvancesGuaranteesOnBehalfOfDirectorsRepayments;100;Aflossing periode," &
                "LoansAdvancesGuaranteesOnBehalfOfDirectorsInterestRate;75;Rentevoet," &
                "LoansAdvancesGuaranteesOnBehalfOfDirectorsConditions;175;Bepalingen," &
                "LoansAdvancesGuaranteesOnBehalfOfDirectorsTypeLoanAdvanceGuarantee;80;Soort"

        End Select


        ' iTemp picks the section heading: 1 balance notes, 2 register goods, 3 receivables, 4
        ' debts, 5 other notes, 6 consolidated interests, 7 non-consolidated interests. Any value
        ' outside 1 to 7 leaves sTitel1 empty. A new group therefore needs both a new number and a
        ' new branch here.
        If iTemp = 1 Then
            sTitel1 = "Toelichting op de balans"
        ElseIf iTemp = 2 Then
            sTitel1 = "Bancaire toelichting registergoederen"
        ElseIf iTemp = 3 Then
            sTitel1 = "Bancaire toelichting vorderingen"
        ElseIf iTemp = 4 Then
            sTitel1 = "Bancaire toelichting schulden"
        ElseIf iTemp = 5 Then
            sTitel1 = "Overige toelichtingen"
        ElseIf iTemp = 6 Then
            sTitel1 = "Toelichting geconsolideerde belangen"
        ElseIf iTemp = 7 Then
            sTitel1 = "Toelichting niet-geconsolideerde belangen"
        End If

        ' The suffix is appended after the heading is chosen. For example, iTemp 4 gives "Bancaire
        ' toelichting schulden vorige periode". When no Case matched, sTitel1 becomes just "
        ' vorige periode", with a leading space.
        If bVorigePeriode Then
            sTitel1 &= " vorige periode"

        End If

        ' An empty sTemp means the case already set sKolommen itself. The receivables and debts
        ' cases leave sKolommen empty and set only sTemp, so their shared layout is chosen here,
        ' after the Select.
        If sTemp = "" Then
        ElseIf sTemp = "BancairVorderingen" Then
            sKolommen = "IdentificationNumberReceivables;125;Identificatienummer," &
                                    "BalanceSheetValueReceivables;100;Boekwaarde," &
                                    "NameCounterpartyReceivables;150;Naam tegenpartij," &
                                    "RedemptionYearlyReceivables;100;Aflossing," &
                                    "InterestRateReceivablesIndicator;50;Rente," &
                                    "InterestRateYearlyReceivablesPercentage;75;Rentevoet," &
                                    "IndicationSubordinationReceivables;100;Achterstelling," &
                                    "SecurityReceivables;100;Zekerheid"
        ElseIf sTemp = "BancairSchulden" Then
            sKolommen = "IdentificationNumberPayables;125;Identificatienummer," &
                                        "BalanceSheetValuePayables;100;Boekwaarde," &
                                        "NameCounterpartyPayables;150;Naam tegenpartij," &
                                    "CapitalSumBorrowingArrangements;100;Hoofdsom," &
                                    "RedemptionYearlyPayables;100;Aflossing," &
                                    "InterestRatePayablesIndicator;75;Rente," &
                                    "InterestRateYearlyPayablesPercentage;75;Rentevoet," &
                                    "FixedMaturityPayablesIndicator;90;Vaste looptijd," &
                                    "OriginalMaturityInMonthsBorrowingArrangements;100;Oorspr looptijd," &
                                    "SecurityPayables;100;Zekerheid"
        ElseIf sTemp = "BancairSchuldenAfwijkend" Then
            ' This variant is used for subordinated loans and for debts to credit institutions,
            ' both long and short term. It adds NominalCreditLimit and AdditionalCreditLimit
            ' between Hoofdsom and Aflossing. Every other debt table gets the ten-column
            ' "BancairSchulden" layout.
            sKolommen = "IdentificationNumberPayables;125;Identificatienummer," &
                                        "BalanceSheetValuePayables;100;Boekwaarde," &
                                        "NameCounterpartyPayables;150;Naam tegenpartij," &
                                    "CapitalSumBorrowingArrangements;100;Hoofdsom," &
                                   "NominalCreditLimit;100;Kredietlimiet," &
                                    "AdditionalCreditLimit;100;Aanvulling," &
                                    "RedemptionYearlyPayables;100;Aflossing," &
                                    "InterestRatePayablesIndicator;75;Rente," &
                                    "InterestRateYearlyPayablesPercentage;75;Rentevoet," &
                                    "FixedMaturityPayablesIndicator;90;Vaste looptijd," &
                                    "OriginalMaturityInMonthsBorrowingArrangements;100;Oorspr looptijd," &
                                    "SecurityPayables;100;Zekerheid"

        End If
    End Sub

    ''' <summary>
    ''' Only ASCII A–Z and a–z pass; spaces, digits and accented letters fail. An empty string
    ''' returns True.
    ''' </summary>
    Public Function CheckAlfabetisch(ByVal sWaarde As String) As Boolean
        CheckAlfabetisch = True
        Dim iAscii As Integer = 0
        For x As Integer = 0 To sWaarde.Length - 1
            iAscii = AscW(sWaarde.Substring(x, 1))
            If iAscii < 65 Or iAscii > 90 Then
                If iAscii < 97 Or iAscii > 122 Then
                    CheckAlfabetisch = False
                    Exit Function
                End If
            End If
        Next
    End Function
    ' From BalanceSheetNotesWindow4 (2009).
    Friend WithEvents cmdLongTermReceivablesShareholdersParticipantsSpecification As Button
    ' From BalanceSheetNotesWindow4 (2009).
    Friend WithEvents cmdLongTermPayablesShareholdersParticipantsSpecification As System.Windows.Controls.Button
    ' From BalanceSheetNotesWindow4 (2009).
    Friend WithEvents cmdParticipatingInterestParentCompanyFullyLiablePresentation As Button
    ' From CreditReportWindow4 (2011).
    ''' <summary>
    ''' These fields are declared WithEvents, so any Handles clause that names one is attached to
    ''' whatever control the field holds at that moment. Assigning a different control moves those
    ''' handlers to the new one and detaches them from the old one.
    ''' </summary>
    Friend WithEvents cmdGrondslagenStelselwijzigingCommercieelFiscaal As Button
End Class
End Namespace
