Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow4

    Inherits System.Windows.Window
    Implements System.Windows.Markup.IComponentConnector, System.Windows.Markup.IStyleConnector

#Region "InlezenDataRapportageUitDataTables en OpslaanDataVanFormulierInDataTables"

    'Deze methodes worden onder andere gebruikt bij:
    'a. het eenmalig ophalen van het record nadat het formulier is gevuld, tijdens selecteren van een rapport-instantie (selecteren periode)
    'b. het eenmalig ophalen van het record nadat een (nieuwe)instantie is gestart en en initiele record is aangemaakt (nieuwe niet bestaande periode)
    'c. als de gebruiker teruggaat naar het overzicht
    'd. tijdens het afsluiten van het programma
    'Aan het einde wordt alles opgeslagen

    Private Sub InlezenDataOpFormulierUitDataTables()

        ' Loads row 0 of each report table into the form. The credit record comes first, then each
        ' tab in order, with the wait window text updated between sections.
        Mouse.OverrideCursor = Cursors.Wait

        Dim frmWait As New frmMsgBox
        frmWait.txtMsg.Text = "Ophalen van data..."
        frmWait.txtProcedureInfo.Text = "De applicatie haalt alle data op van de geselecteerde rapportage. Een ogenblik geduld s.v.p."
        frmWait.Show()
        ' PMmisc.DoEvents is called after each text change and after each section, so the wait
        ' window can show the new text before the next section runs.
        PMmisc.DoEvents()

        ' This runs first on both load and save, so the tordelix year and period fields are
        ' taken from the stored row before the tab grids are filled.
        DataAfhandelingKrediet(False)
        PMmisc.DoEvents()

        frmWait.txtMsg.Text = "Ophalen data " & sAlgemeen.ToLower & "..."
        PMmisc.DoEvents()
        ' Both grids fill from the same row. On save the popup grid is written after the main
        ' grid, so if both hold a control for the same column, the popup value is the one kept.
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtAlgemeen, grdAlgemeen, , )
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtAlgemeen, grdPopupAlgemeenRapportageperiodeAfwijkend, , )
        PMmisc.DoEvents()

        frmWait.txtMsg.Text = "Ophalen data " & sBalans.ToLower & "..."
        PMmisc.DoEvents()
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtBalans, grdBalans, , )
        PMmisc.DoEvents()

        frmWait.txtMsg.Text = "Ophalen data " & sWenv.ToLower & "..."
        PMmisc.DoEvents()
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtWenv, grdWenv, , )
        PMmisc.DoEvents()

        frmWait.txtMsg.Text = "Ophalen data " & sGrondslagen.ToLower & "..."
        PMmisc.DoEvents()
        DataAfhandelingExpanderTabBladen(False, virtualPMdtGrondslagen, stpGrondslagen)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtGrondslagen, grdPopupGrondslagenStelselwijzigingCommercieelFiscaal, , )
        PMmisc.DoEvents()

        frmWait.txtMsg.Text = "Ophalen data " & sToelichtingBalans.ToLower & "..."
        PMmisc.DoEvents()
        DataAfhandelingExpanderTabBladen(False, virtualPMdtToelichtingBalans, stpToelichtingBalans)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansVasteBedrijfsmiddelen, , )
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansParticipantenEnMaatschappijen, , )
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansOverigeEffecten, , )
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansHandelsvorderingen, , )
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansAandelenkapitaal, , )
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansOverigeVoorzieningen, , )
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansHandelscrediteuren, , )
        PMmisc.DoEvents()

        frmWait.txtMsg.Text = "Ophalen data " & sToelichtingWenv.ToLower & "..."
        PMmisc.DoEvents()
        DataAfhandelingExpanderTabBladen(False, virtualPMdtToelichtingWenv, stpToelichtingWenv)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeBedrijfsopbrengsten, , )
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVKostenUitbesteedWerk, , )
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVLonenEnSalarissen, , )
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVAfschrijvingenIvaMva, , )
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeWaardeveranderingIvaMva, , )
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeBedrijfskosten, , )
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVRentebaten, , )
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVRentelasten, , )
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVAandeelResultaatDeelnemingen, , )
        PMmisc.DoEvents()

        frmWait.txtMsg.Text = "Ophalen data " & sOverigeToelichtingen.ToLower & "..."
        PMmisc.DoEvents()
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtOverigeToelichtingen, grdOverigeToelichtingen, , )
        PMmisc.DoEvents()

        frmWait.txtMsg.Text = "Ophalen data " & sOverigeGegevens.ToLower & "..."
        PMmisc.DoEvents()
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtOverigeGegevens, grdOverigeGegevens, , )
        PMmisc.DoEvents()

        frmWait.Close()

        Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' Writes the form back in the same order as the load, with the credit record first, except for
    ''' the period switch below. The wait text is not updated between sections here.
    ''' </summary>
    Private Sub OpslaanDataVanFormulierInDataTables()

        Mouse.OverrideCursor = Cursors.Wait

        Dim frmWait As New frmMsgBox
        frmWait.txtMsg.Text = "Opslaan van data..."
        frmWait.txtProcedureInfo.Text = "De applicatie slaat alle data op van de betreffende rapportage. Een ogenblik geduld s.v.p."
        frmWait.Show()
        PMmisc.DoEvents()

        DataAfhandelingKrediet(True)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtAlgemeen, grdAlgemeen, , )
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtAlgemeen, grdPopupAlgemeenRapportageperiodeAfwijkend, , )
        ' When the previous period is active, the balance sheet, the profit-and-loss account and
        ' their note popups are written to the VorigePeriode tables. The general tab, Grondslagen,
        ' the expander tabs and the other notes always go to the same tables, whatever the period.
        If bVorigePeriode Then
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtBalansVorigePeriode, grdBalans, , )
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtWenvVorigePeriode, grdWenv, , )
        Else
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtBalans, grdBalans, , )
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtWenv, grdWenv, , )
        End If
        DataAfhandelingExpanderTabBladen(True, virtualPMdtGrondslagen, stpGrondslagen)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtGrondslagen, grdPopupGrondslagenStelselwijzigingCommercieelFiscaal, , )
        DataAfhandelingExpanderTabBladen(True, virtualPMdtToelichtingBalans, stpToelichtingBalans)

        If bVorigePeriode Then
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalansVorigePeriode, grdPopupToelichtingBalansVasteBedrijfsmiddelen, , )
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalansVorigePeriode, grdPopupToelichtingBalansParticipantenEnMaatschappijen, , )
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalansVorigePeriode, grdPopupToelichtingBalansOverigeEffecten, , )
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalansVorigePeriode, grdPopupToelichtingBalansHandelsvorderingen, , )
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalansVorigePeriode, grdPopupToelichtingBalansAandelenkapitaal, , )
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalansVorigePeriode, grdPopupToelichtingBalansOverigeVoorzieningen, , )
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalansVorigePeriode, grdPopupToelichtingBalansHandelscrediteuren, , )
        Else
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansVasteBedrijfsmiddelen, , )
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansParticipantenEnMaatschappijen, , )
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansOverigeEffecten, , )
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansHandelsvorderingen, , )
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansAandelenkapitaal, , )
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansOverigeVoorzieningen, , )
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansHandelscrediteuren, , )
        End If

        DataAfhandelingExpanderTabBladen(True, virtualPMdtToelichtingWenv, stpToelichtingWenv)

        If bVorigePeriode Then
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenvVorigePeriode, grdPopupToelichtingWenVOverigeBedrijfsopbrengsten, , )
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenvVorigePeriode, grdPopupToelichtingWenVKostenUitbesteedWerk, , )
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenvVorigePeriode, grdPopupToelichtingWenVLonenEnSalarissen, , )
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenvVorigePeriode, grdPopupToelichtingWenVAfschrijvingenIvaMva, , )
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenvVorigePeriode, grdPopupToelichtingWenVOverigeWaardeveranderingIvaMva, , )
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenvVorigePeriode, grdPopupToelichtingWenVOverigeBedrijfskosten, , )
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenvVorigePeriode, grdPopupToelichtingWenVRentebaten, , )
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenvVorigePeriode, grdPopupToelichtingWenVRentelasten, , )
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenvVorigePeriode, grdPopupToelichtingWenVAandeelResultaatDeelnemingen, , )
        Else
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeBedrijfsopbrengsten, , )
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVKostenUitbesteedWerk, , )
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVLonenEnSalarissen, , )
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVAfschrijvingenIvaMva, , )
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeWaardeveranderingIvaMva, , )
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeBedrijfskosten, , )
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVRentebaten, , )
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVRentelasten, , )
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVAandeelResultaatDeelnemingen, , )
        End If

        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtOverigeToelichtingen, grdOverigeToelichtingen, , )
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtOverigeGegevens, grdOverigeGegevens, , )
        PMmisc.DoEvents()

        frmWait.Close()

        Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' Reads or writes row 0 of the credit table, which holds the company-level fields and the
    ''' tordelix year and period for both the current and the previous period.
    ''' </summary>
    Private Sub DataAfhandelingKrediet(bSave As Boolean)

        'Dit Addnew is de eerste, nodig bij een nieuwe database die nog niet bestaat

        Dim dr As DataRow = Nothing

        Try
            dr = virtualPMdtKrediet.Rows(0)
        Catch ex As Exception
            ' A new row is seeded with the current tordelix year and period values, so the row
            ' carries them even before the first save.
            dr = virtualPMdtKrediet.NewRow
            virtualPMdtKrediet.Rows.Add(dr)
            dr.Item("TordeLixJaar") = iTordeLixJaar.ToString
            dr.Item("TordeLixPeriode") = iTordeLixPeriode.ToString
            dr.Item("TordeLixJaarVorig") = iTordeLixJaarVorig.ToString
            dr.Item("TordeLixPeriodeVorig") = iTordeLixPeriodeVorig.ToString
        End Try

        Try
            If bSave Then
                dr.Item("AlgemeenBuitenlandsAdres") = chkAlgemeenBuitenlandsAdres.IsChecked
                dr.Item("AlgemeenKvknummer") = txtAlgemeenKvknummer.Text.Trim
                dr.Item("TordeLixJaar") = iTordeLixJaar.ToString
                dr.Item("TordeLixPeriode") = iTordeLixPeriode.ToString
                dr.Item("TordeLixJaarVorig") = iTordeLixJaarVorig.ToString
                dr.Item("TordeLixPeriodeVorig") = iTordeLixPeriodeVorig.ToString
                dr.Item("RechtsvormGewijzigdVorigePeriodeNogNiet") = bRechtsvormGewijzigdVorigePeriodeNogNiet
            Else
                ' Loading stops at the first field that cannot be converted, such as DBNull given
                ' to CInt. The fields after it keep their current values, and the empty
                ' Catch reports nothing.
                If dr.Item("AlgemeenBuitenlandsAdres").ToString <> "" AndAlso CBool(dr.Item("AlgemeenBuitenlandsAdres")) Then chkAlgemeenBuitenlandsAdres.IsChecked = True Else chkAlgemeenBuitenlandsAdres.IsChecked = False
                txtAlgemeenKvknummer.Text = dr.Item("AlgemeenKvknummer").ToString

                iTordeLixJaar = CInt(dr.Item("TordeLixJaar"))
                iTordeLixPeriode = CInt(dr.Item("TordeLixPeriode"))
                iTordeLixJaarVorig = CInt(dr.Item("TordeLixJaarVorig"))
                iTordeLixPeriodeVorig = CInt(dr.Item("TordeLixPeriodeVorig"))
                bRechtsvormGewijzigdVorigePeriodeNogNiet = dr.Item("RechtsvormGewijzigdVorigePeriodeNogNiet").ToString <> "" AndAlso CBool(dr.Item("RechtsvormGewijzigdVorigePeriodeNogNiet"))
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Moves one grid's controls to or from row 0 of dt, and creates that row when the table is
    ''' empty.
    ''' </summary>
    Private Sub DataAfhandelingEnkelvoudigeTabBladen(bOpslaan As Boolean, dt As DataTable, grd As Grid, Optional bSkipCheckBox As Boolean = False, Optional bVorigePeriodeTordeLix As Boolean = False)

        'Dit Addnew is de eerste, nodig bij een nieuwe database die nog niet bestaat

        'De optionele parameter bVorigePeriodeTordeLix wordt gebruikt bij imports van SBR-bestanden. Als een sbr wordt geïmporteerd dan wordt
        'op de enkelvoudige tabblad Wenv formulier alle data geplaatst, voor zowel het huidige als het vorige boekjaar.
        'In de aanroepende methode (Import_SBR) wordt met onderstaande code de ImportRecordEnOfTordeLix Sub wel reeds opgeroepen en worden nieuwe records aangemaakt, echter,
        'vanwege de repopulate binnen het ImportRecordEnOfTordeLix blijft de gebruiker steeds in de huidige periode (of er wordt naar de huidige periode teruggesprongen).
        'Dit wordt voorkomen (dus geskipt) met dit stukje code (if-then-else) en opgelost door de gewenste tweede repopulate (voor de vorige periode) wel tot stand te laten komen.

        Dim dr As DataRow = Nothing
        Dim bNewRecord As Boolean = False

        Try
            ' Each table holds one row per report, and only row 0 is used. Rows(0) throws on an
            ' empty table, and the Catch then appends that row. Any other exception here would
            ' also add a row.
            dr = dt.Rows(0)
        Catch ex As Exception

            dr = dt.NewRow
            dt.Rows.Add(dr)

            Dim iFieldCount As Integer = (dt.Columns.Count - 1)

            For i As Integer = 0 To iFieldCount
                Dim sWaarde As String = dr.Item(i).ToString
                ' A freshly added row has its defaults blanked where they render as "0" or "0,00",
                ' so a new report opens with empty fields rather than zeros. Only the row created
                ' here is touched, and existing rows keep their zeros.
                If sWaarde = "0" Or sWaarde = "0,00" Then dr.Item(i) = ""
            Next i

            'Eigenlijk is deze code onderstaand erg klote, maar ik weet niet zo snel een beter alternatief, anders moet ik alles omschrijven, dus dit is weliswaar een flut oplossing, maar
            'toch fiks te noemen (haha). 
            'Eigenlijk wordt hiermee aangegeven dat er NET een nieuw record is aangemaakt (voor beide perioden, dus ook de vorige periode). Dit wordt vervolgens gebruikt
            'bij de afwerking van de code omdat alleen in dat geval ervoor gezorgd wordt dat de vorige periode record wordt aangemaakt. Echter, de initiële zaken voor de vorige
            'periode waren niet leuk staan, dus vandaar dat deze uit-gepast (0 of 0,00) worden gemaakt.
            bNewRecord = True

        End Try

        DataAfhandelingGrid(bOpslaan, grd, dr)

        ' This runs only for the Wenv grid, only when the caller asks for it, and only when the
        ' row was created in this same call. A repeated call on an existing row does not trigger
        ' it again. It runs after the grid has been handled.
        If grd.Name = grdWenv.Name And bVorigePeriodeTordeLix And bNewRecord = True Then ' Dan moet je hier de repopulate terug draaien naar vorige periode. 
            ImportRecordEnOfTordeLix(True)
        End If

    End Sub

    ''' <summary>
    ''' Works like the single-grid version, but walks each Expander in the StackPanel and handles
    ''' every Grid under it, including Grids one level down inside a nested StackPanel's Expanders.
    ''' All of them share row 0 of dt.
    ''' </summary>
    Private Sub DataAfhandelingExpanderTabBladen(bOpslaan As Boolean, dt As DataTable, stp As StackPanel)

        'Dit Addnew is de eerste, nodig bij een nieuwe database die nog niet bestaat

        Dim dr As DataRow = Nothing

        Try
            dr = dt.Rows(0)
        Catch ex As Exception

            dr = dt.NewRow
            dt.Rows.Add(dr)

            Dim iFieldCount As Integer = (dt.Columns.Count - 1)
            Dim sWaarde As String

            For i As Integer = 0 To iFieldCount
                sWaarde = dr.Item(i).ToString
                If sWaarde = "0" Or sWaarde = "0,00" Then dr.Item(i) = ""
            Next i

        End Try

        For Each stl As Object In stp.Children

            If TypeOf (stl) Is Expander Then

                'Omdat de LogicalTreeHelper.GetChildren ook Bindings opleverd, gebruiken we deze alleen op de controls die expanded zijn geopend
                For Each stlFromExpander In LogicalTreeHelper.GetChildren(stl)

                    If TypeOf (stlFromExpander) Is Grid Or TypeOf (stlFromExpander) Is StackPanel Then

                        If TypeOf (stlFromExpander) Is Grid Then

                            DataAfhandelingGrid(bOpslaan, stlFromExpander, dr)

                            If CType(stl, Expander).Name = expToelichtingBalansNubb.Name Then
                                For Each stlNubber In stlFromExpander.Children
                                    If TypeOf (stlNubber) Is StackPanel Then
                                        ' Only for this expander, StackPanels inside its grid are
                                        ' handled by recursion with the same table. The row
                                        ' already exists by then, so the recursion reuses row 0
                                        ' and every nested grid shares that one row.
                                        DataAfhandelingExpanderTabBladen(bOpslaan, dt, stlNubber)
                                    End If
                                Next
                            End If

                        ElseIf TypeOf (stlFromExpander) Is StackPanel Then

                            'Dit gaat specifiek om 3 rijtjes binnen het tabblad PagToelichtingBalans en de 3 binnen het tabblad PagToelichtingWinstEnVerliesrekening, dus de laatste bij deze stack panels
                            For Each stlAchter In stlFromExpander.Children
                                If TypeOf (stlAchter) Is Expander Then
                                    For Each stlGrid As Object In LogicalTreeHelper.GetChildren(stlAchter)
                                        If TypeOf (stlGrid) Is Grid Then
                                            DataAfhandelingGrid(bOpslaan, stlGrid, dr)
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
    ''' For each supported control, either copies its value into the column named after it (when
    ''' bOpslaan is True) or fills the control from that column. Failures are handled per control
    ''' and are silent.
    ''' </summary>
    Private Sub DataAfhandelingGrid(bOpslaan As Boolean, grd As Grid, dRow As DataRow)

        'Dit Addnew is de eerste, nodig bij een nieuwe database die nog niet bestaat

        Dim sFieldDB As String = ""

        ' Only direct children of the grid are mapped, so a control wrapped in a Border or an
        ' inner panel is not reached. Only the four types below are handled, and everything else
        ' is ignored.
        For Each ctl In grd.Children
            If TypeOf (ctl) Is TextBox Or TypeOf (ctl) Is CheckBox Or TypeOf (ctl) Is ComboBox Or TypeOf (ctl) Is BRANODEX.DatePicker Then

                If TypeOf (ctl) Is TextBox Then
                    Dim t As TextBox = DirectCast(ctl, TextBox)
                    ' The column name is the control name minus its first three characters, so
                    ' txtAlgemeenKvknummer maps to the column AlgemeenKvknummer. Renaming a
                    ' control renames its column. A name with no matching column makes Item throw,
                    ' and the empty Catch skips that control without notice. The CheckBox,
                    ' ComboBox and DatePicker branches follow the same rule.
                    sFieldDB = t.Name.Substring(3)

                    Try
                        If bOpslaan = True Then
                            dRow.Item(sFieldDB) = t.Text.Trim
                        Else
                            t.Text = dRow.Item(sFieldDB).ToString
                        End If

                    Catch ExcTxt As Exception
                    End Try

                ElseIf TypeOf (ctl) Is CheckBox Then
                    Dim c As CheckBox = DirectCast(ctl, CheckBox)
                    sFieldDB = c.Name.Substring(3)

                    Try
                        If bOpslaan = True Then
                            dRow.Item(sFieldDB) = c.IsChecked
                        Else
                            ' An empty or null stored value clears the box. Any other value that
                            ' CBool cannot convert throws here, and the box keeps its current state.
                            Dim oWaarde As Object = dRow.Item(sFieldDB)
                            c.IsChecked = oWaarde.ToString <> "" AndAlso CBool(oWaarde)
                        End If

                    Catch ExcCbx As Exception
                    End Try

                ElseIf TypeOf (ctl) Is ComboBox Then
                    Dim cmb As ComboBox = DirectCast(ctl, ComboBox)
                    sFieldDB = cmb.Name.Substring(3)

                    Try
                        If bOpslaan = True Then
                            ' The displayed text is stored, not an index, so the saved value does
                            ' not depend on the order of the items.
                            dRow.Item(sFieldDB) = cmb.Text.Trim
                        Else
                            cmb.Text = dRow.Item(sFieldDB).ToString
                        End If

                    Catch ExcCmb As Exception
                    End Try

                ElseIf TypeOf (ctl) Is BRANODEX.DatePicker Then
                    Dim d As BRANODEX.DatePicker = DirectCast(ctl, BRANODEX.DatePicker)
                    sFieldDB = d.Name.Substring(3)

                    Try
                        If bOpslaan = True Then
                            If d.SelectedDate.HasValue Then
                                Dim dateValue As Date = d.SelectedDate.Value
                                ' Dates are stored as text in day-month-year order with dashes.
                                ' The load branch reads them back by fixed position, so this
                                ' format and the Substring offsets below must change together.
                                dRow.Item(sFieldDB) = Format(dateValue, "dd-MM-yyyy")
                            Else
                                ' No selected date is stored as an empty string, and the load
                                ' branch turns that back into a cleared picker.
                                dRow.Item(sFieldDB) = ""
                            End If
                        Else
                            Dim sWaarde As String = dRow.Item(sFieldDB).ToString

                            If sWaarde <> "" Then
                                ' Positions 0–1 are the day, 3–4 the month and 6–9 the year. A
                                ' value shorter than ten characters, or with non-digits in those
                                ' places, throws, and the picker keeps the date it already had.
                                Dim yyyy As Integer = CInt(sWaarde.Substring(6, 4))
                                Dim MM As Integer = CInt(sWaarde.Substring(3, 2))
                                Dim dd As Integer = CInt(sWaarde.Substring(0, 2))
                                d.SelectedDate = New DateTime(yyyy, MM, dd)
                            Else
                                d.SelectedDate = Nothing
                            End If
                        End If

                    Catch ExcDP As Exception
                    End Try
                End If

            End If
        Next

    End Sub

#End Region


End Class
End Namespace
