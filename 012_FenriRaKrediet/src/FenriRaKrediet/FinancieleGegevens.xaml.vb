' Moves credit-report data both ways between the window's WPF controls and rows of in-memory
' DataTables, with a Boolean flag choosing the direction. It also handles the confirm button of
' the popup that starts or changes a financial-data record. DataAfhandelingKrediet maps the
' general row field by field. The tab-page routines find or create a row and pass each Grid to
' DataAfhandelingGrid, which pairs controls with columns by name. The confirm handler checks the
' popup's year, period and basis choices and stores them in the window's TordeLix fields, then
' either offers to re-import data for an existing record or inserts a tblXbrlRapportage record and
' calls WijzigenKlant.
Imports FenriRaKrediet.PMfuncties
Imports BRANODEX.PMmisc
Imports BRANODEX.PMdb
Imports BRANODEX.DomainServices
Imports System.Data.SqlClient
Imports BRANODEX.Configuration
Imports BRANODEX.Controls
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow3
    Inherits System.Windows.Window

#Region "Procedures met betrekking tot aftrekpost(en) en enkelvoudige tabbladen"

    ''' <summary>
    ''' With bSave True, copies the general controls and the TordeLix period fields into row 0 of
    ''' virtualPMdtKrediet. With False, copies that row back into the controls and into the
    ''' iTordeLix and bTordeLix fields.
    ''' </summary>
    Private Sub DataAfhandelingKrediet(ByVal bSave As Boolean)

        Dim drKrediet As DataRow = Nothing

        Try
            ' Rows(0) throws on an empty table, and the catch then creates the row, so the code
            ' below always has a row to work with.
            drKrediet = virtualPMdtKrediet.Rows(0)
        Catch ex As Exception
            drKrediet = virtualPMdtKrediet.NewRow
            virtualPMdtKrediet.Rows.Add(drKrediet)

            ' A new row is seeded from the current field values, so loading straight after
            ' creation reads back the periods and basis already held in the fields.
            drKrediet("AverageNumberEmployeesVorigePeriode") = ""
            drKrediet("AverageNumberEmployeesNetherlandsVorigePeriode") = ""
            drKrediet("AverageNumberEmployeesAbroadVorigePeriode") = ""
            drKrediet("TordeLixJaar") = iTordeLixJaar.ToString
            drKrediet("TordeLixPeriode") = iTordeLixPeriode.ToString
            drKrediet("TordeLixJaarVorig") = iTordeLixJaarVorig.ToString
            drKrediet("TordeLixPeriodeVorig") = iTordeLixPeriodeVorig.ToString
            drKrediet("TordeLixGrondslagFiscaal") = bTordeLixGrondslagFiscaal

            ' The basis text follows the fiscal flag: True gives "Fiscaal", False gives
            ' "Commercieel".
            drKrediet("AlgemeenGrondslagType") = IIf(bTordeLixGrondslagFiscaal, "Fiscaal", "Commercieel")
        End Try

        ' One Try covers the whole branch, so the first exception stops it and leaves every later
        ' column or control as it was.
        Try
            If bSave Then
                drKrediet("AlgemeenPostbusAdres") = chkAlgemeenPostbusAdres.IsChecked
                drKrediet("AlgemeenBuitenlandsAdres") = chkAlgemeenBuitenlandsAdres.IsChecked
                drKrediet("AlgemeenGrondslagType") = cmbAlgemeenGrondslagType.Text
                drKrediet("TordeLixJaar") = iTordeLixJaar.ToString
                drKrediet("TordeLixPeriode") = iTordeLixPeriode.ToString
                drKrediet("TordeLixJaarVorig") = iTordeLixJaarVorig.ToString
                drKrediet("TordeLixPeriodeVorig") = iTordeLixPeriodeVorig.ToString
                drKrediet("TordeLixGrondslagFiscaal") = bTordeLixGrondslagFiscaal
                drKrediet("KeuzesGewijzigdMaarVorigePeriodeNogNiet") = bKeuzesGewijzigdMaarVorigePeriodeNogNiet
                'datumgegevens
                If txtStartDateForFinancialPeriodVorigePeriode.SelectedDate.HasValue Then
                    ' SelectedDate is nullable. A date is stored only when one is chosen;
                    ' otherwise the column gets DBNull.
                    drKrediet("StartDateForFinancialPeriodVorigePeriode") = txtStartDateForFinancialPeriodVorigePeriode.SelectedDate
                Else
                    drKrediet("StartDateForFinancialPeriodVorigePeriode") = System.DBNull.Value
                End If
                If txtEndDateForFinancialPeriodVorigePeriode.SelectedDate.HasValue Then
                    drKrediet("EndDateForFinancialPeriodVorigePeriode") = txtEndDateForFinancialPeriodVorigePeriode.SelectedDate
                Else
                    drKrediet("EndDateForFinancialPeriodVorigePeriode") = System.DBNull.Value
                End If
                drKrediet("DocumentAdoptionStatusVorigePeriode") = chkDocumentAdoptionStatusVorigePeriode.IsChecked
                If txtDocumentAdoptionDateVorigePeriode.SelectedDate.HasValue Then
                    drKrediet("DocumentAdoptionDateVorigePeriode") = txtDocumentAdoptionDateVorigePeriode.SelectedDate
                Else
                    drKrediet("DocumentAdoptionDateVorigePeriode") = System.DBNull.Value
                End If
                drKrediet("AverageNumberEmployeesVorigePeriode") = txtAverageNumberEmployeesVorigePeriode.Text.Trim
                drKrediet("AverageNumberEmployeesNetherlandsVorigePeriode") = txtAverageNumberEmployeesNetherlandsVorigePeriode.Text.Trim
                drKrediet("AverageNumberEmployeesAbroadVorigePeriode") = txtAverageNumberEmployeesAbroadVorigePeriode.Text.Trim

            Else

                ' The ToString <> "" guard turns DBNull or an empty string into False without
                ' calling CBool. For example, DBNull.ToString is "", so the box is cleared.
                chkAlgemeenPostbusAdres.IsChecked = drKrediet("AlgemeenPostbusAdres").ToString <> "" AndAlso CBool(drKrediet("AlgemeenPostbusAdres"))
                chkAlgemeenBuitenlandsAdres.IsChecked = drKrediet("AlgemeenBuitenlandsAdres").ToString <> "" AndAlso CBool(drKrediet("AlgemeenBuitenlandsAdres"))
                cmbAlgemeenGrondslagType.Text = drKrediet("AlgemeenGrondslagType").ToString
                ' These columns were written with ToString, so a stored "0" reads back as 0. An
                ' empty or non-numeric value throws here and skips the remaining loads.
                iTordeLixJaar = CInt(drKrediet("TordeLixJaar"))
                iTordeLixPeriode = CInt(drKrediet("TordeLixPeriode"))
                iTordeLixJaarVorig = CInt(drKrediet("TordeLixJaarVorig"))
                iTordeLixPeriodeVorig = CInt(drKrediet("TordeLixPeriodeVorig"))
                bTordeLixGrondslagFiscaal = drKrediet("TordeLixGrondslagFiscaal").ToString <> "" AndAlso CBool(drKrediet("TordeLixGrondslagFiscaal"))
                bKeuzesGewijzigdMaarVorigePeriodeNogNiet = drKrediet("KeuzesGewijzigdMaarVorigePeriodeNogNiet").ToString <> "" AndAlso CBool(drKrediet("KeuzesGewijzigdMaarVorigePeriodeNogNiet"))
                'datumgegevens
                If drKrediet("StartDateForFinancialPeriodVorigePeriode") IsNot System.DBNull.Value Then
                    ' The inverse of the save branch: DBNull clears the picker, and any other
                    ' value is converted with CDate.
                    txtStartDateForFinancialPeriodVorigePeriode.SelectedDate = CDate(drKrediet("StartDateForFinancialPeriodVorigePeriode"))
                Else
                    txtStartDateForFinancialPeriodVorigePeriode.SelectedDate = Nothing
                End If
                If drKrediet("EndDateForFinancialPeriodVorigePeriode") IsNot System.DBNull.Value Then
                    txtEndDateForFinancialPeriodVorigePeriode.SelectedDate = CDate(drKrediet("EndDateForFinancialPeriodVorigePeriode"))
                Else
                    txtEndDateForFinancialPeriodVorigePeriode.SelectedDate = Nothing
                End If
                chkDocumentAdoptionStatusVorigePeriode.IsChecked = drKrediet("DocumentAdoptionStatusVorigePeriode").ToString <> "" AndAlso CBool(drKrediet("DocumentAdoptionStatusVorigePeriode"))
                If drKrediet("DocumentAdoptionDateVorigePeriode") IsNot System.DBNull.Value Then
                    txtDocumentAdoptionDateVorigePeriode.SelectedDate = CDate(drKrediet("DocumentAdoptionDateVorigePeriode"))
                Else
                    txtDocumentAdoptionDateVorigePeriode.SelectedDate = Nothing
                End If
                ' Employee counts stay plain text in both directions, trimmed only on save.
                txtAverageNumberEmployeesVorigePeriode.Text = drKrediet("AverageNumberEmployeesVorigePeriode").ToString
                txtAverageNumberEmployeesNetherlandsVorigePeriode.Text = drKrediet("AverageNumberEmployeesNetherlandsVorigePeriode").ToString
                txtAverageNumberEmployeesAbroadVorigePeriode.Text = drKrediet("AverageNumberEmployeesAbroadVorigePeriode").ToString

            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Row 0 holds the current period and row 1 the previous one when bBetreftVorigePeriode is set.
    ''' The chosen row is then read or written through DataAfhandelingGrid.
    ''' </summary>
    Private Sub DataAfhandelingEnkelvoudigeTabBladen(ByVal bOpslaan As Boolean,
                                                     ByVal dt As DataTable, ByVal grd As Grid, _
                                                     Optional ByVal bBetreftVorigePeriode As Boolean = False, _
                                                     Optional ByVal bSkipCheckBox As Boolean = False, _
                                                     Optional ByVal bVorigePeriodeTordeLix As Boolean = False)

        'Ophalen data (lees) c.q. opslaan naar (schrijf) datatable
        'Ophalen data bij openen scherm 'Financiële gegevens'

        Dim dr As DataRow = Nothing
        Dim bInsert As Boolean = False

        Try
            If bBetreftVorigePeriode Then
                ' Row 1 exists only if the table already has two rows. The catch appends a new
                ' row, which lands at index 1 only when exactly one row was already there.
                dr = dt.Rows(1)
            Else
                dr = dt.Rows(0)
            End If
        Catch ex As Exception
            dr = dt.NewRow
            dt.Rows.Add(dr)
            ' A new row holds column defaults or DBNull. Any value that renders as "0" or "0,00"
            ' is blanked so the controls show empty fields instead of zeros; DBNull renders as ""
            ' and is left alone.
            For i As Integer = 0 To dt.Columns.Count - 1
                Select Case dr.Item(i).ToString
                    Case "0", "0,00"
                        dr.Item(i) = ""
                End Select
            Next

            ' Marks that this call created the row; the import check below depends on it.
            bInsert = True

        End Try

        ' Runs after the row is certain to exist. On load of a new row, the blanked values fill
        ' the controls.
        DataAfhandelingGrid(bOpslaan, grd, dr)

        ' The import runs only for the grdWenv grid, only for the previous-period tordelix,
        ' and only when the row was just created here, so reopening an existing row does not
        ' overwrite its figures.
        If grd.Name = grdWenv.Name And bVorigePeriodeTordeLix And bInsert Then
            ImportRecordEnOfTordeLix(True)
        End If

    End Sub

    ''' <summary>
    ''' Every expander inside stp shares row 0 of dt, so each control name suffix has to be unique
    ''' across all the grids reached here.
    ''' </summary>
    Private Sub DataAfhandelingExpanderTabBladen(ByVal bOpslaan As Boolean, ByVal dt As DataTable, ByVal stp As StackPanel)

        Dim dRow As DataRow = Nothing

        Try
            dRow = dt.Rows(0)
        Catch ex As Exception

            dRow = dt.NewRow
            dt.Rows.Add(dRow)
            For i As Integer = 0 To dt.Columns.Count - 1
                Select Case dRow.Item(i).ToString
                    Case "0", "0,00"
                        dRow.Item(i) = ""
                End Select
            Next

        End Try

        ' Only Expander children of stp are visited. Of each expander's logical children, only a
        ' Grid or a StackPanel is handled.
        For Each o In stp.Children
            Dim oGrd As Grid = Nothing
            Dim objStp As StackPanel = Nothing

            If TypeOf o Is Expander Then
                For Each oChild In LogicalTreeHelper.GetChildren(o)
                    If TypeOf oChild Is Grid Or TypeOf oChild Is StackPanel Then
                        If TypeOf oChild Is Grid Then
                            oGrd = oChild

                            DataAfhandelingGrid(bOpslaan, oGrd, dRow)

                            ' For expToelichtingBalansNubb only, StackPanels inside the grid are
                            ' searched and processed recursively with the same dt. The recursive
                            ' call finds Rows(0) already present and reuses that row.
                            If DirectCast(o, Expander).Name = expToelichtingBalansNubb.Name Then
                                For Each oTmp In oChild.Children
                                    If TypeOf oTmp Is StackPanel Then
                                        'Annahme: de huidige stackpanel in de expander bevat een nubbertje en een child stackpanel
                                        objStp = oTmp
                                        DataAfhandelingExpanderTabBladen(bOpslaan, dt, objStp)
                                    End If
                                Next
                            End If
                        ElseIf TypeOf oChild Is StackPanel Then

                            ' A StackPanel content is scanned one level deep for nested expanders,
                            ' whose grids map to the same row. Deeper nesting is not visited.
                            For Each childo In oChild.Children
                                If TypeOf childo Is Expander Then
                                    For Each expChild In LogicalTreeHelper.GetChildren(childo)
                                        If TypeOf expChild Is Grid Then
                                            oGrd = expChild
                                            DataAfhandelingGrid(bOpslaan, oGrd, dRow)
                                        End If
                                    Next
                                End If
                            Next
                        End If

                    End If
                Next
            End If

        Next

    End Sub
    ''' <summary>
    ''' The column name is the control name minus its first three characters, so "txtOmzet" maps to
    ''' "Omzet". Only direct children of grd are handled; controls inside nested panels are not
    ''' reached.
    ''' </summary>
    Private Sub DataAfhandelingGrid(ByVal bOpslaan As Boolean,
                                   ByVal grd As Grid, _
                                   ByVal dRow As DataRow)

        Dim strKolomnaam As String = ""

        For Each ctl In grd.Children
            If TypeOf ctl Is TextBox Or TypeOf ctl Is CheckBox Or TypeOf ctl Is ComboBox Or TypeOf ctl Is BRANODEX.DatePicker Then
                If TypeOf ctl Is TextBox Then
                    Dim oTxt As TextBox = ctl

                    ' Substring(3) sits outside the Try, so every matching control directly in the
                    ' grid needs a name of at least three characters.
                    strKolomnaam = oTxt.Name.Substring(3)

                    ' Each control has its own Try. A control with no matching column, or a value
                    ' the column rejects, is skipped and the loop goes on.
                    Try

                        If bOpslaan Then

                            dRow.Item(strKolomnaam) = oTxt.Text.Trim
                        Else
                            oTxt.Text = dRow.Item(strKolomnaam).ToString
                        End If
                    Catch ex As Exception
                    End Try

                ElseIf TypeOf ctl Is CheckBox Then
                    Dim oCheck As CheckBox = ctl

                    strKolomnaam = oCheck.Name.Substring(3)

                    Try
                        If bOpslaan Then
                            ' IsChecked is a nullable Boolean and is stored as it stands.
                            dRow.Item(strKolomnaam) = oCheck.IsChecked
                        Else
                            ' An empty or null stored value clears the box. Any other value that
                            ' CBool cannot convert throws and is caught, leaving the box unchanged.
                            oCheck.IsChecked = dRow.Item(strKolomnaam).ToString <> "" AndAlso CBool(dRow.Item(strKolomnaam))
                        End If
                    Catch ex As Exception
                    End Try

                ElseIf TypeOf ctl Is ComboBox Then
                    Dim oCbo As ComboBox = ctl

                    strKolomnaam = oCbo.Name.Substring(3)

                    Try
                        If bOpslaan Then
                            dRow.Item(strKolomnaam) = oCbo.Text.Trim
                        Else
                            oCbo.Text = dRow.Item(strKolomnaam).ToString
                        End If
                    Catch ex As Exception
                    End Try

                ElseIf TypeOf ctl Is BRANODEX.DatePicker Then
                    Dim oDtp As BRANODEX.DatePicker = ctl

                    strKolomnaam = oDtp.Name.Substring(3)

                    Try
                        If bOpslaan Then
                            ' Dates are treated as in DataAfhandelingKrediet: no selection is
                            ' stored as DBNull, and DBNull clears the picker on load.
                            If oDtp.SelectedDate.HasValue Then
                                dRow.Item(strKolomnaam) = oDtp.SelectedDate
                            Else
                                dRow.Item(strKolomnaam) = System.DBNull.Value
                            End If
                        Else
                            If dRow.Item(strKolomnaam) IsNot System.DBNull.Value Then
                                oDtp.SelectedDate = CDate(dRow.Item(strKolomnaam))
                            Else
                                oDtp.SelectedDate = Nothing
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                End If

            End If
        Next

    End Sub

    Private Sub PopupNieuw_GotFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        ' With StaysOpen False, the popup closes when the user clicks outside it.
        PopupNieuw.StaysOpen = False
    End Sub

    Private Sub cmbPopupNieuwKlantGrondslagType_SelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)

    End Sub


    ''' <summary>
    ''' Confirms the new-record popup. It checks the choices, writes them into the TordeLix fields,
    ''' then branches on chkPopupBestaand between re-importing an existing record and inserting a
    ''' new one.
    ''' </summary>
    Private Sub cmdPopupNieuwBevestigen_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

        'Pas uitslagen aan
        'Toevoegen record financiële gegevens
        'Dit geeft (zonder de vorige periode erbij aan te vinken) een record in tblXbrlRapportage

        Dim strCmbPMK_Jaar_Huidig As String = cmbPopupNieuwKlantJaarHuidig.Text
        Dim strCmbPMK_Periode_Huidig As String = cmbPopupNieuwKlantPeriodeHuidig.Text
        Dim strCmbPMK_Jaar_Vorig As String = cmbPopupNieuwKlantJaarVorig.Text
        Dim strCmbPMK_Periode_Vorig As String = cmbPopupNieuwKlantPeriodeVorig.Text
        Dim strCmbGrondslagType As String = cmbPopupNieuwKlantGrondslagType.Text

        'Problemen vermijden:
        'Huidig vorig jaar lege periode 
        'Huidig jaar lege periode
        'Grondslag geen keuze

        Dim bMuteerFormulier As Boolean = False
        ' A previous year needs a period only when the previous period is included. A leftover
        ' previous year passes when bVorigePeriodeOpnemen is False.
        If Not strCmbPMK_Jaar_Vorig = "" And bVorigePeriodeOpnemen Then 'vorige periode mag leeg, maar alleen als hij niet wordt mee-opgenomen.
            If strCmbPMK_Periode_Vorig = "" Then
                bMuteerFormulier = True
                cmbPopupNieuwKlantPeriodeVorig.Focus()
            End If
        End If
        If Not strCmbPMK_Jaar_Huidig = "" Then
            If strCmbPMK_Periode_Huidig = "" Then
                bMuteerFormulier = True
                cmbPopupNieuwKlantPeriodeHuidig.Focus()
            End If
        End If

        ' A basis is required only when some year will be used. For example, a current year and
        ' period with an empty basis gives just the basis warning. If both years are empty, no
        ' basis is needed.
        If bMuteerFormulier Or (strCmbGrondslagType = "" And (Not strCmbPMK_Jaar_Huidig = "" Or (Not strCmbPMK_Jaar_Vorig = "" And bVorigePeriodeOpnemen))) Then
            Dim strMsgExtra As String = ""
            Dim strWaarschuwing As String = ""
            If strCmbGrondslagType = "" Then
                strWaarschuwing = "U heeft bij het veld grondslag geen keuze gemaakt tussen 'Commercieel' of 'Fiscaal'." & Environment.NewLine & Environment.NewLine
            End If
            If bMuteerFormulier Then
                strMsgExtra = "U heeft wel een jaar gekozen, maar geen bijbehorende periode." & Environment.NewLine & Environment.NewLine & strWaarschuwing & _
                "Maak het jaar leeg of vul een bijbehorende periode in" & IIf(Not strWaarschuwing = "", ", kies een grondslag ", "") & " en probeert u het daarna opnieuw."
            Else
                strMsgExtra = strWaarschuwing & "Maak uw keuze en probeert u het daarna opnieuw."
            End If
            ' The popup is kept open while the message box takes focus, then set back to closing
            ' on an outside click.
            PopupNieuw.StaysOpen = True
            PMmisc.msgBoxInfo(strMsgExtra, MessageBoxButton.OK, Me)
            PopupNieuw.StaysOpen = False
            Exit Sub
        End If

        ' Only the exact text "Fiscaal" sets the fiscal flag; any other text, including
        ' "Commercieel", counts as commercial.
        If strCmbGrondslagType = "Fiscaal" Then
            bTordeLixGrondslagFiscaal = True
        Else
            bTordeLixGrondslagFiscaal = False
        End If

        ' An empty year gives 0 for year and period. Any conversion failure also zeroes both: year
        ' "12" with period "x" first sets the year to 12, then the catch resets both to 0.
        Try
            If strCmbPMK_Jaar_Huidig = "" Then
                iTordeLixJaar = 0
                iTordeLixPeriode = 0
            Else
                iTordeLixJaar = CInt(strCmbPMK_Jaar_Huidig)
                iTordeLixPeriode = CInt(strCmbPMK_Periode_Huidig)
            End If
        Catch ex As Exception
            iTordeLixJaar = 0
            iTordeLixPeriode = 0
        End Try

        ' The previous-period fields change only when that period is included; otherwise they keep
        ' their earlier values.
        If bVorigePeriodeOpnemen Then
            Try
                If strCmbPMK_Jaar_Vorig = "" Then
                    iTordeLixJaarVorig = 0
                    iTordeLixPeriodeVorig = 0
                Else
                    iTordeLixJaarVorig = CInt(strCmbPMK_Jaar_Vorig)
                    iTordeLixPeriodeVorig = CInt(strCmbPMK_Periode_Vorig)
                End If
            Catch ex As Exception
                iTordeLixJaarVorig = 0
                iTordeLixPeriodeVorig = 0
            End Try
        End If

        ' For an existing record, the new values are compared with bGrondslagFiscaalTemp and
        ' either iJaarVorigTemp/iPeriodeVorigTemp or iJaarTemp/iPeriodeTemp.
        If chkPopupBestaand.IsChecked Then

            PopupNieuw.IsOpen = False
            Dim strWaarschuwing As String = ""
            Dim strWaarschuwingDeel1 As String = ""
            Dim strWaarschuwingDeel2 As String = ""
            Dim strWaarschuwingDeelGrondslag As String = ""

            If Not bTordeLixGrondslagFiscaal = bGrondslagFiscaalTemp Then
                strWaarschuwingDeelGrondslag = "U heeft de grondslag (commercieel of fiscaal) van de financiële gegevens gewijzigd." & Environment.NewLine & Environment.NewLine
            End If

            ' bVorigePeriode decides which period's changes are checked, while a basis change
            ' counts either way. The question is built only when that period's year is nonzero, so
            ' a year of 0 never triggers the overwrite prompt.
            If bVorigePeriode Then
                If Not iTordeLixJaarVorig = iJaarVorigTemp Or Not iTordeLixPeriodeVorig = iPeriodeVorigTemp Then
                    strWaarschuwingDeel1 = "U heeft de periodegegevens van de vorige periode gewijzigd." & Environment.NewLine & Environment.NewLine
                End If
                If Not strWaarschuwingDeelGrondslag = "" Or Not strWaarschuwingDeel1 = "" Then
                    If Not iTordeLixJaarVorig = 0 Then
                        strWaarschuwing = strWaarschuwingDeel1 & strWaarschuwingDeelGrondslag & _
                    "Indien u voor 'Ja' kiest worden de gegevens op de balans en winst-en-verliesrekening overschreven."
                    End If
                End If
            Else
                If Not iTordeLixJaar = iJaarTemp Or Not iTordeLixPeriode = iPeriodeTemp Then
                    strWaarschuwingDeel1 = "U heeft de periodegegevens van de huidige periode gewijzigd." & Environment.NewLine & Environment.NewLine
                End If
                If Not strWaarschuwingDeelGrondslag = "" Or Not strWaarschuwingDeel1 = "" Then
                    If Not iTordeLixJaar = 0 Then
                        strWaarschuwing = strWaarschuwingDeel1 & strWaarschuwingDeelGrondslag & _
                    "Indien u voor 'Ja' kiest worden de gegevens op de balans en winst-en-verliesrekening overschreven. " & _
                    "Daarnaast worden bijbehorende velden in de toelichtingen overschreven."
                    End If
                End If
            End If

            If Not strWaarschuwing = "" Then
                strWaarschuwing = strWaarschuwing & Environment.NewLine & Environment.NewLine & "Wilt u de financiële gegevens opnieuw inlezen?"
                ' Only a Yes re-imports. On No, or with no warning, the handler ends with the new
                ' values already stored in the fields.
                If PMmisc.Question(strWaarschuwing, MessageBoxButton.YesNo, Me) = MessageBoxResult.Yes Then
                    'dan data uit de indelingsstaat overlezen
                    ImportRecordEnOfTordeLix(True)
                    Exit Sub
                End If
            End If

        Else


            ' New-record path. The wait cursor set here is cleared after WijzigenKlant.
            Mouse.OverrideCursor = Cursors.Wait

            'toevoegen project
            Try

                Dim params As New Hashtable
                params.Add("RelatieID", pub_iRelatieID)
                params.Add("Jaar", iRapportageJaar)
                params.Add("BerichtSoort", sBerichtsoort)
                ' This insert always sends VorigePeriodeOpnemen as True, whatever the popup choice
                ' was.
                params.Add("VorigePeriodeOpnemen", True)
                params.Add("Gecontroleerd", False)
                params.Add("Verzonden", False)
                params.Add("ApplicatieVersie", PMfuncties.HaalAssemblyVersie)

                ' Database errors are reported through ErrorCount and GetErrorMessages(True).
                ' Exceptions are swallowed, so WijzigenKlant runs either way.
                Dim lngKlantID As Long = _pmDatabase.InsertRecord("tblXbrlRapportage", params)

                If _pmDatabase.ErrorCount > 0 Then
                    _pmDatabase.GetErrorMessages(True)
                End If

            Catch ex As Exception
            End Try


            WijzigenKlant()

            PopupNieuw.IsOpen = False

            Mouse.OverrideCursor = Nothing

        End If

    End Sub

    ''' <summary>
    ''' Both year combos use the handler cmbPopupNieuwKlantJaarHuidig_SelectionChanged. Detaching it
    ''' first stops the selection change that clearing the items can cause from running it on empty
    ''' lists, and reattaching afterwards restores handling of later picks.
    ''' </summary>
    Private Sub LeegmakenTordeLixPerioden()

        RemoveHandler cmbPopupNieuwKlantJaarHuidig.SelectionChanged, AddressOf cmbPopupNieuwKlantJaarHuidig_SelectionChanged
        RemoveHandler cmbPopupNieuwKlantJaarVorig.SelectionChanged, AddressOf cmbPopupNieuwKlantJaarHuidig_SelectionChanged

        cmbPopupNieuwKlantJaarHuidig.Items.Clear()
        cmbPopupNieuwKlantJaarVorig.Items.Clear()
        cmbPopupNieuwKlantPeriodeHuidig.Items.Clear()
        cmbPopupNieuwKlantPeriodeVorig.Items.Clear()

        ' The text is cleared separately, because an editable combo can keep text that matches no
        ' item after its items are cleared.
        cmbPopupNieuwKlantJaarHuidig.Text = ""
        cmbPopupNieuwKlantJaarVorig.Text = ""
        cmbPopupNieuwKlantPeriodeHuidig.Text = ""
        cmbPopupNieuwKlantPeriodeVorig.Text = ""

        AddHandler cmbPopupNieuwKlantJaarHuidig.SelectionChanged, AddressOf cmbPopupNieuwKlantJaarHuidig_SelectionChanged
        AddHandler cmbPopupNieuwKlantJaarVorig.SelectionChanged, AddressOf cmbPopupNieuwKlantJaarHuidig_SelectionChanged

    End Sub

#End Region

End Class
End Namespace
