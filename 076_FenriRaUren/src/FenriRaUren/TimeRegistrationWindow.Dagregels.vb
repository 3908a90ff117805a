' Manages the day side of the time-registration window: it marks which days of the shown week are
' approved (blocked), picks the day to open on, highlights a chosen day and loads that day's
' registrations into a filtered list view. Control runs SelecteerVandaag, then
' SelecteerGekozenDatum, then GetDagregelsQuery, then FilterLijst. SelecteerGekozenDatum reads the
' visibility of the same per-day grids that GetBlokkadeDagen hands to BlokkeerDag and
' DeblokkeerDag. It uses that visibility to enable or disable new entries. The methods share the
' week dates priv_dDagDatumMa to priv_dDagDatumZo, the chosen date priv_dGekozenDatum and the
' PMdturen table, and pub_iPersoonId scopes every query to one person.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media
Imports System.Windows.Shapes
Imports BRANODEX.Services
Imports BRANODEX.CompositeControls
Imports BRANODEX.Configuration
Imports BRANODEX.Domain

Namespace FenriRaUren
Partial Public Class TimeRegistrationWindow
    Inherits System.Windows.Window

#Region "Module-level Declarations"
#End Region

#Region "Controls"
#End Region

#Region "Sub's & Functions"
    ''' <summary>
    ''' Checkt en toont alle geblokkeerde weekdagen
    ''' </summary>
    Private Sub GetBlokkadeDagen()
        'Per dag wordt gecontroleerd of de dag geaccordeerd (geblokkeerd) is
        'Indien een dag geblokkeerd is, wordt de dag geblokkeerd weergegeven, anders wordt de accordeerknop getoond

        chkWeekBlokkade.Visibility = Visibility.Visible
        ' The week checkbox is made visible and unchecked for every run, and is hidden again only
        ' after the loop if all seven days turn out blocked.
        chkWeekBlokkade.IsChecked = False 'reset op false
        Dim sQry As String = ""
        Dim dCurrentDatum As Date = Nothing
        Dim sCurrentDatum As String = ""
        ' Counts blocked days in this run; only the exact value 7 hides the week checkbox, so one
        ' open day keeps it shown.
        Dim iTotaalAantalGeblokkeerd As Integer = 0
        ' Day numbers 1 to 7 map to the Monday to Sunday date fields, and the same numbering picks
        ' the matching checkbox, day control and grid below.
        For iWeekDagNr = 1 To 7
            If iWeekDagNr = 1 Then dCurrentDatum = priv_dDagDatumMa
            If iWeekDagNr = 2 Then dCurrentDatum = priv_dDagDatumDi
            If iWeekDagNr = 3 Then dCurrentDatum = priv_dDagDatumWo
            If iWeekDagNr = 4 Then dCurrentDatum = priv_dDagDatumDo
            If iWeekDagNr = 5 Then dCurrentDatum = priv_dDagDatumVr
            If iWeekDagNr = 6 Then dCurrentDatum = priv_dDagDatumZa
            If iWeekDagNr = 7 Then dCurrentDatum = priv_dDagDatumZo
            ' The date is turned into the query string form by PMfuncties, so the same helper must
            ' be used wherever tblDagaccorderingen is matched on Datum.
            sCurrentDatum = PMfuncties.sGetQueryDatumString(dCurrentDatum)

            'Bepaal of huidige dag een geaccordeerde dag is (door medewerker of manager)
            sQry = "SELECT * FROM tblDagaccorderingen WHERE PersoonID=" & pub_iPersoonId & " AND Datum='" & sCurrentDatum & "' AND (DatumPersoon Is Not Null OR DatumManager Is Not Null)"
            ' A day counts as blocked only when an approval row exists with at least one of
            ' DatumPersoon or DatumManager filled; a row with both empty is not returned and the
            ' day stays open.
            Dim myDataRow As DataRow = _database.GetRecord(sQry)

            'Als er een dag-aantekening/blokkade is, dan...
            Dim sToolTipText As String = ""
            ' A returned row means approval by the employee, the manager or both, so the tooltip
            ' below is built from whichever dates are set.
            If Not myDataRow Is Nothing Then
                iTotaalAantalGeblokkeerd += 1 'Aantal geblokkeerd optellen

                'Maak Tooltip-text voor blokkade
                If myDataRow.Item("DatumPersoon") IsNot DBNull.Value Then
                    ' The employee part uses the window's own priv_sPersoneelsID rather than a
                    ' value from the row; the date is written as day without leading zero,
                    ' two-digit month and four-digit year.
                    sToolTipText = "- Geaccordeerd door medewerk(st)er " & priv_sPersoneelsID & " op " & CDate(myDataRow.Item("DatumPersoon")).ToString("d-MM-yyyy")
                End If
                If myDataRow.Item("DatumManager") IsNot DBNull.Value Then
                    ' A line break is inserted only when the employee line already exists, so a
                    ' day approved by both gets a two-line tooltip and a manager-only approval
                    ' gets one line.
                    If sToolTipText <> "" Then
                        sToolTipText += Environment.NewLine
                    End If
                    ' The manager's PersoneelsID is looked up separately in tblPersoneelEigen by
                    ' the row's ManagerID, at one extra query per manager-approved day.
                    sToolTipText += "- Geaccordeerd door manager " & _database.GetValue("PersoneelsID", "tblPersoneelEigen", "PersoonID=" & CInt(myDataRow.Item("ManagerID")) & "").ToString & " op " & CDate(myDataRow.Item("DatumManager")).ToString("d-MM-yyyy")
                End If

                'Dag geblokkeerd weergeven
                If iWeekDagNr = 1 Then BlokkeerDag(chkMaBlokkade, MondayCheck, grdMaBlokkade, dCurrentDatum, False, sToolTipText)
                If iWeekDagNr = 2 Then BlokkeerDag(chkDiBlokkade, TuesdayCheck, grdDiBlokkade, dCurrentDatum, False, sToolTipText)
                If iWeekDagNr = 3 Then BlokkeerDag(chkWoBlokkade, WednesdayCheck, grdWoBlokkade, dCurrentDatum, False, sToolTipText)
                If iWeekDagNr = 4 Then BlokkeerDag(chkDoBlokkade, ThursdayCheck, grdDoBlokkade, dCurrentDatum, False, sToolTipText)
                If iWeekDagNr = 5 Then BlokkeerDag(chkVrBlokkade, FridayCheck, grdVrBlokkade, dCurrentDatum, False, sToolTipText)
                If iWeekDagNr = 6 Then BlokkeerDag(chkZaBlokkade, SaturdayCheck, grdZaBlokkade, dCurrentDatum, False, sToolTipText)
                If iWeekDagNr = 7 Then BlokkeerDag(chkZoBlokkade, SundayCheck, grdZoBlokkade, dCurrentDatum, False, sToolTipText)
            Else
                'Dag niet-geblokkeerd weergeven, met accordeerknop
                If iWeekDagNr = 1 Then DeblokkeerDag(chkMaBlokkade, MondayCheck, grdMaBlokkade, dCurrentDatum, "Ma accorderen", "Accordeer uw registraties op maandag (let op: u kunt hierna geen wijzigingen meer aanbrengen!)")
                ' Open days get a caption and a warning tooltip per weekday; the tooltip tells the
                ' user that approving a day ends further changes to it.
                If iWeekDagNr = 2 Then DeblokkeerDag(chkDiBlokkade, TuesdayCheck, grdDiBlokkade, dCurrentDatum, "Di accorderen", "Accordeer uw registraties op dinsdag (let op: u kunt hierna geen wijzigingen meer aanbrengen!)")
                If iWeekDagNr = 3 Then DeblokkeerDag(chkWoBlokkade, WednesdayCheck, grdWoBlokkade, dCurrentDatum, "Wo accorderen", "Accordeer uw registraties op woensdag (let op: u kunt hierna geen wijzigingen meer aanbrengen!)")
                If iWeekDagNr = 4 Then DeblokkeerDag(chkDoBlokkade, ThursdayCheck, grdDoBlokkade, dCurrentDatum, "Do accorderen", "Accordeer uw registraties op donderdag (let op: u kunt hierna geen wijzigingen meer aanbrengen!)")
                If iWeekDagNr = 5 Then DeblokkeerDag(chkVrBlokkade, FridayCheck, grdVrBlokkade, dCurrentDatum, "Vr accorderen", "Accordeer uw registraties op vrijdag (let op: u kunt hierna geen wijzigingen meer aanbrengen!)")
                If iWeekDagNr = 6 Then DeblokkeerDag(chkZaBlokkade, SaturdayCheck, grdZaBlokkade, dCurrentDatum, "Za accorderen", "Accordeer uw registraties op zaterdag (let op: u kunt hierna geen wijzigingen meer aanbrengen!)")
                If iWeekDagNr = 7 Then DeblokkeerDag(chkZoBlokkade, SundayCheck, grdZoBlokkade, dCurrentDatum, "Zo accorderen", "Accordeer uw registraties op zondag (let op: u kunt hierna geen wijzigingen meer aanbrengen!)")
            End If
        Next

        'Als alle dagen geblokkeerd zijn, de week-blokkade verbergen
        If iTotaalAantalGeblokkeerd = 7 Then chkWeekBlokkade.Visibility = Visibility.Hidden
    End Sub

    ''' <summary>
    ''' Picks the date to open on, in this order of precedence: the selected row of the
    ''' day-approvals parent, the selected date of the day-planning parent, the date of the
    ''' registration in App.RegistratieID, and otherwise today. Only the day-planning path checks
    ''' approval first and closes the window on an approved day.
    ''' </summary>
    Private Sub SelecteerVandaag()
        Try
            Dim dDagDatum As Date
            dDagDatum = Date.Today
            If parentFormDagaccorderingenTab2 IsNot Nothing Then
                'dDagDatum zojuist geselecteerde datum bepalen
                dDagDatum = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(parentFormDagaccorderingenTab2.lvwDagen), "Datum")
            ElseIf parentFormDagPlanning IsNot Nothing Then
                dDagDatum = parentFormDagPlanning.pub_dSelectedDate
                '***************************************************
                ' Als pub_dSelectedDate al geaccordeerd is, dan 
                ' - Melding geven: "De geselecteerde dag is geaccordeerd. U mag geen urenregistraties meer invoeren."
                ' - Afsluiten dit formulier 
                '***************************************************
                Dim sCurrentDate As String = PMfuncties.sGetQueryDatumString(dDagDatum)
                ' This check matches any approval row for the day, without the
                ' DatumPersoon/DatumManager condition used in GetBlokkadeDagen, so a row with both
                ' dates empty also closes the window.
                Dim sQry As String = "SELECT * FROM tblDagaccorderingen WHERE PersoonID=" & pub_iPersoonId & " AND Datum='" & sCurrentDate & "'"
                Dim foundrow As DataRow = _database.GetRecord(sQry)
                If foundrow IsNot Nothing Then
                    ' The arrow cursor and a cleared application-wide OverrideCursor are set
                    ' before the window is hidden and the message shown, so the message box is not
                    ' shown under a busy cursor.
                    Me.Cursor = Cursors.Arrow
                    System.Windows.Input.Mouse.OverrideCursor = Nothing
                    Me.Visibility = Visibility.Hidden
                    PMmisc.msgBoxInfo("De geselecteerde dag is geaccordeerd. U mag geen urenregistraties meer invoeren.", MessageBoxButton.OK, Me)
                    ' The sub ends after Close, so no day is selected and no planning row is
                    ' prefilled below.
                    Me.Close()
                    Exit Sub
                End If
            ElseIf App.RegistratieID <> 0 Then
                ' When the window is opened for an existing registration, its stored date decides
                ' which day is selected.
                dDagDatum = _database.GetValue("Datum", "tblDagregistraties", "ID=" & App.RegistratieID & "")
            End If
            'Bepalen GekozenDatum
            If priv_dDagDatumMa = dDagDatum Then
                SelecteerGekozenDatum(recMa, 1)
            ElseIf priv_dDagDatumMa.AddDays(1) = dDagDatum Then
                SelecteerGekozenDatum(recDi, 2)
            ElseIf priv_dDagDatumMa.AddDays(2) = dDagDatum Then
                SelecteerGekozenDatum(recWo, 3)
            ElseIf priv_dDagDatumMa.AddDays(3) = dDagDatum Then
                SelecteerGekozenDatum(recDo, 4)
            ElseIf priv_dDagDatumMa.AddDays(4) = dDagDatum Then
                SelecteerGekozenDatum(recVr, 5)
            ElseIf priv_dDagDatumMa.AddDays(5) = dDagDatum Then
                SelecteerGekozenDatum(recZa, 6)
            ElseIf priv_dDagDatumMa.AddDays(6) = dDagDatum Then
                SelecteerGekozenDatum(recZo, 7)
            Else
                'Anders maandag selecteren
                SelecteerGekozenDatum(recMa, 1)
            End If
        Catch ex As Exception
            ' Any failure while picking the date is reported to the user and the method continues
            ' to the prefill step below instead of stopping.
            PMmisc.msgBoxError("Er is een fout opgetreden bij het vullen van de weekdatums (Sub GetWeekDatums)!" & Environment.NewLine & Environment.NewLine _
                                      & ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try

        'Indien dd-Planning, dan eerste input-regel alvast vullen
        If parentFormDagPlanning IsNot Nothing Then
            ' Prefill from the day planning: with a customer ID the direct-hours button is checked
            ' and customer and work code are set; without one, indirect hours with work code only.
            ' Each radio button is set before GetNieuweRegel, because GetNieuweRegel reads which
            ' one is checked.
            If parentFormDagPlanning.pub_iSelectedRelatieID <> 0 Then
                'Directe-urenregistratie
                chkDirecteUren.IsChecked = True
                GetNieuweRegel()
                cmbKlant.SelectedValue = parentFormDagPlanning.pub_iSelectedRelatieID
                cmbWerkcode.SelectedValue = parentFormDagPlanning.pub_sSelectedWerkcode
            Else
                'Indirecte-urenregistratie
                chkIndirecteUren.IsChecked = True
                GetNieuweRegel()
                cmbWerkcode.SelectedValue = parentFormDagPlanning.pub_sSelectedWerkcode
            End If
            ' The planned hours are placed in the hours box so the user only has to confirm the
            ' prefilled row.
            txtUren.Text = parentFormDagPlanning.pub_iUrenTeRegistreren
        End If
    End Sub

    ''' <summary>
    ''' Highlights the rectangle of the chosen day and reloads everything for that date. All of it
    ''' runs only when CheckOpNweRegelDoorgaanJN returns True; otherwise the previous day, highlight
    ''' and list stay as they were.
    ''' </summary>
    Private Sub SelecteerGekozenDatum(ByVal myRec As Rectangle, ByVal iWeekDag As Integer)
        'Zet betreffende rectangle gemarkeerd zodat de gebruiker kan zien welke dag gekozen is 
        '(alle Rectangle's, behalve recTotaal, eerst weer op normaal zetten, d.w.z. transparant maken)
        If CheckOpNweRegelDoorgaanJN() = True Then
            CleanWindow()

            'Iteratie: Alle Rectangle's, behalve recTotaal, eerst weer op normaal zetten, d.w.z. transparant maken
            For Each objPanel In grdDagDatums.Children
                If TypeOf objPanel Is Grid Then
                    For Each obj In objPanel.children
                        If TypeOf obj Is Rectangle Then
                            Dim objRectagle As Rectangle = obj
                            If objRectagle.Name <> "recTotaal" Then
                                ' The brush is made from the color name "DarkBlue"; rectangles are
                                ' matched by Name, so each day rectangle needs a unique name.
                                Dim myColorConverter = New BrushConverter()
                                'Indien huidige rec is geklikte rec: opmaak donkerblauw
                                'Overig: opmaak transparant
                                If objRectagle.Name = myRec.Name Then
                                    objRectagle.Stroke = TryCast(myColorConverter.ConvertFrom("DarkBlue"), Brush)
                                Else
                                    objRectagle.Stroke = Nothing
                                End If
                            End If
                        End If
                    Next obj
                End If
            Next objPanel

            'Bepaal nieuwe geselecteerde dag
            Dim iStip As Integer = iWeekDag - 1
            ' Day number 1 to 7 becomes an offset 0 to 6 from Monday; for example day 5 gives
            ' Monday plus 4, which is Friday.
            priv_dGekozenDatum = priv_dDagDatumMa.AddDays(iStip)
            Dim myQueryDate As String = PMfuncties.sGetQueryDatumString(priv_dGekozenDatum)

            'Indien nieuw gekozen datum NIET vandaag, dan eigen uren knop uitzetten (disabled)
            If priv_dGekozenDatum <> Date.Today Then
                ' The timer button is only offered for today; for any other date it is disabled
                ' here.
                cmdTimer.IsEnabled = False
            Else
                'Check op licentiebeperkingen   
                Dim myLicentieResult As Licentie = Nothing
                Try
                    ' For today the timer also needs the CanChangeWorktimeOnDespatch license. A
                    ' LicentieException shows its message and ends the process. An invalid license
                    ' leaves cmdTimer in its earlier state.
                    myLicentieResult = LicentieService.Current.GetLicentie(LicentieID.CanChangeWorktimeOnDespatch)
                Catch ex As LicentieException
                    BRANODEX.CompositeControls.Show.Dialog.Information(ex.Message, Nothing)
                    Environment.Exit(Environment.ExitCode)
                End Try
                If myLicentieResult.IsValid Then
                    'Indien nieuw gekozen datum wel vandaag, dan eigen uren knop aanzetten (enabled)
                    cmdTimer.IsEnabled = True
                End If
            End If

            'Initieel nieuwe-regel/registreren-knop aan of uitzetten
            If (iWeekDag = 1 AndAlso grdMaBlokkade.Visibility = Visibility.Visible) OrElse (iWeekDag = 2 AndAlso grdDiBlokkade.Visibility = Visibility.Visible) OrElse (iWeekDag = 3 AndAlso grdWoBlokkade.Visibility = Visibility.Visible) OrElse (iWeekDag = 4 AndAlso grdDoBlokkade.Visibility = Visibility.Visible) OrElse (iWeekDag = 5 AndAlso grdVrBlokkade.Visibility = Visibility.Visible) OrElse (iWeekDag = 6 AndAlso grdZaBlokkade.Visibility = Visibility.Visible) OrElse (iWeekDag = 7 AndAlso grdZoBlokkade.Visibility = Visibility.Visible) Then
                imgNieuw.Opacity = 0.5
                txtNieuw.Opacity = 0.5
                _newGrid.IsEnabled = False
                cmdTimer.IsEnabled = False
            Else
                _newGrid.IsEnabled = True
                imgNieuw.Opacity = 1.0
                txtNieuw.Opacity = 1.0
            End If

            'GetTariefCodes aanroepen
            GetTariefcodes()

            'Check welke afdelingen/functies vandaag gewerkt worden
            PMdtAfdelingen = PMDTfiller.dGetAfdelingenVandaag(_database, pub_iPersoonId, myQueryDate, cmbAfdelingFunctie)

            'GetAfspraakregels
            GetAfspraakRegelsVandaag(myQueryDate)

            'Haal de Dagregels op
            GetDagregelsQuery()
        End If
    End Sub

    ''' <summary>
    ''' Loads all registrations of pub_iPersoonId on priv_dGekozenDatum into a new PMdturen, marks
    ''' each row as direct hours, indirect hours or articles, and then refreshes the list view and
    ''' the report buttons.
    ''' </summary>
    Public Sub GetDagregelsQuery()
        CleanWindow()
        Dim myQueryDate As String = PMfuncties.sGetQueryDatumString(priv_dGekozenDatum)
        ' MainOrSubOrRegular is 1 for hours and 4 for articles when other rows point to this row
        ' as their base, 5 and 2 for sub-rows, and 3 and 6 otherwise. Hours means a non-empty
        ' WerkcodeID. GeblokkeerdJN is 'True' for sub-rows, invoiced or booked-off rows, or a day
        ' with an approval date; Status gives the matching text.
        Dim sQuery As String = " SELECT " _
                                   & "CASE WHEN (SELECT COUNT(tblDagRegistraties_1.ID) FROM tblDagRegistraties AS tblDagRegistraties_1 WHERE tblDagRegistraties_1.BasisregistratieID=tblDagRegistraties.ID)<>0 THEN (CASE WHEN WerkcodeID Is Null OR WerkcodeID='' THEN 4 ELSE 1 END) ELSE (Case WHEN BasisregistratieID Is Null THEN (CASE WHEN WerkcodeID Is Null OR WerkcodeID='' THEN 6 ELSE 3 END) ELSE (CASE WHEN WerkcodeID Is Null OR WerkcodeID='' THEN 2 ELSE 5 END) END) END AS MainOrSubOrRegular, " _
                                   & "tblDagRegistraties.ID, " _
                                   & "tblDagRegistraties.BasisregistratieID, " _
                                   & "tblDagRegistraties.Datum, " _
                                   & "AantalAfgeboekt, " _
                                   & "Klanten.IsParticulier, " _
                                   & "tblDagRegistraties.EntiteitID, " _
                                   & "Case WHEN BasisregistratieID Is Not Null THEN '' ELSE tblEntiteiten.Entiteit END AS Entiteit, " _
                                   & "tblDagRegistraties.AfdelingID, " _
                                   & "tblDagRegistraties.FunctieID, " _
                                   & "Case WHEN BasisregistratieID Is Not Null THEN 'True' ELSE (CASE WHEN tblFacturaties.ID Is Null THEN (CASE WHEN AantalAfgeboekt=0 THEN (CASE WHEN tblDagaccorderingen.Datum Is Null THEN 'False' ELSE (CASE WHEN tblDagaccorderingen.DatumPersoon Is Null AND tblDagaccorderingen.DatumManager Is Null THEN 'False' ELSE 'True' END) END) ELSE 'True' END) ELSE 'True' END) END AS GeblokkeerdJN, " _
                                   & "CASE WHEN tblFacturaties.ID Is Null THEN (CASE WHEN AantalAfgeboekt=0 THEN (CASE WHEN tblDagaccorderingen.Datum Is Null THEN (Case WHEN BasisregistratieID Is Not Null THEN 'Subregistratie' ELSE 'Bewerkbaar' END) ELSE (CASE WHEN tblDagaccorderingen.DatumPersoon Is Null AND tblDagaccorderingen.DatumManager Is Null THEN 'Bewerkbaar' ELSE 'Geaccordeerd' END) END) ELSE CONVERT(Varchar, AantalAfgeboekt) + ' afgeboekt' END) ELSE 'Gefactureerd' END AS Status, " _
                                   & "CASE WHEN WerkcodeID Is Null OR WerkcodeID='' THEN 'False' ELSE 'True' END AS UrenJN, " _
                                   & "'True' AS UrenDirectJN, " _
                                   & "'UrenDirect' AS Type, " _
                                   & "tblDagRegistraties.PersoonID, " _
                                   & "tblPersoneelEigen.PersoneelsID, " _
                                   & "IsPersoonstarief, " _
                                   & "(CASE WHEN tblPersoneelEigen.PersoonId<10 THEN '00' + CONVERT(VARCHAR, tblPersoneelEigen.PersoonId)  ELSE (CASE WHEN tblPersoneelEigen.PersoonId<100 THEN '0' + CONVERT(VARCHAR, tblPersoneelEigen.PersoonId)  ELSE CONVERT(VARCHAR, tblPersoneelEigen.PersoonId) END) END) AS PersoonIDSort, " _
                                   & "Starttijd, " _
                                   & "Eindtijd, " _
                                   & "tblDagRegistraties.RelatieID, " _
                                   & "IsUItgeslotenVanAfspraak, " _
                                   & "CASE WHEN AfspraakID Is Null OR AfspraakID=0 THEN '-' ELSE (CASE WHEN IsUItgeslotenVanAfspraak<>0 THEN '-' ELSE CONVERT(VARCHAR, AfspraakID) END) END AS AfspraakID, " _
                                   & "CASE WHEN AfspraakID Is Null OR AfspraakID=0 THEN '-' ELSE (CASE WHEN IsUItgeslotenVanAfspraak<>0 THEN '-' ELSE CONVERT(VARCHAR, tblFactuurafspraken.Naam) END) END AS AfspraakNaam, " _
                                   & "CASE WHEN tblDagRegistraties.RelatieID Is Null THEN '-' ELSE KlantNr END AS KlantNr, " _
                                   & "CASE WHEN tblDagRegistraties.RelatieID Is Null THEN '-' ELSE Zoekcode END AS Zoekcode, " _
                                   & "CASE WHEN tblDagRegistraties.RelatieID Is Null THEN '-' ELSE BedrijfsNaam END AS BedrijfsNaam, " _
                                   & "CASE WHEN WerkcodeID Is Null OR WerkcodeID='' THEN '-' ELSE WerkcodeID END AS WerkcodeID, " _
                                   & "CASE WHEN WerkcodeID Is Null OR WerkcodeID='' THEN '-' ELSE tblWerkcodegroepen.Naam END AS Categorie, " _
                                   & "CASE WHEN WerkcodeID Is Null OR WerkcodeID='' THEN '-' ELSE Replace(CONVERT(VARCHAR, CONVERT(NUMERIC(10,2), tblDagRegistraties.Aantal)),'.',',') END AS UrenAantal, " _
                                   & "CASE WHEN WerkcodeID Is Null OR WerkcodeID='' THEN CONVERT(VARCHAR, Code) ELSE '-' END AS ArtikelCode, " _
                                   & "ArtikelID, " _
                                   & "CASE WHEN WerkcodeID Is Null OR WerkcodeID='' THEN Replace(CONVERT(VARCHAR, CONVERT(NUMERIC(10,2), tblDagRegistraties.Aantal)),'.',',') ELSE '-' END AS StuksAantal, " _
                                   & "tblDagRegistraties.Jaarcode, " _
                                   & "Toelichting, " _
                                   & "CASE WHEN WerkcodeID Is Null OR WerkcodeID='' THEN tblArtikelen.Omschrijving ELSE tblWerkcodes.Omschrijving END AS Omschrijving, " _
                                   & "tblDagRegistraties.Aantal, " _
                                   & "tblDagRegistraties.TariefcodeID, " _
                                   & "tblDagRegistraties.Eenheidsprijs " _
                               & "FROM (((((((((tblDagRegistraties " _
                                   & "LEFT JOIN tblNAW " _
                                       & "ON tblDagRegistraties.RelatieID = tblNAW.RelatieID) " _
                                   & "LEFT JOIN Klanten " _
                                       & "ON tblDagRegistraties.RelatieID = Klanten.RelatieID) " _
                                   & "LEFT JOIN tblEntiteiten " _
                                       & "ON tblDagRegistraties.EntiteitID=tblEntiteiten.ID) " _
                                   & "LEFT JOIN tblArtikelen " _
                                       & "ON tblDagRegistraties.ArtikelID = tblArtikelen.ID) " _
                                   & "LEFT JOIN tblFacturaties " _
                                       & "ON tblDagRegistraties.ID = tblFacturaties.DagregistratieID) " _
                                   & "LEFT JOIN tblPersoneelEigen " _
                                       & "ON tblDagRegistraties.PersoonID = tblPersoneelEigen.PersoonID) " _
                                   & "LEFT JOIN tblDagaccorderingen " _
                                       & "ON tblDagregistraties.PersoonID=tblDagaccorderingen.PersoonID AND tblDagregistraties.Datum=tblDagaccorderingen.Datum) " _
                                   & "LEFT JOIN tblWerkcodes " _
                                       & "ON tblDagregistraties.WerkcodeID = tblWerkcodes.Werkcode) " _
                                   & "LEFT JOIN tblWerkcodegroepen " _
                                       & "ON tblWerkcodegroepen.ID = tblWerkcodes.WerkcodegroepID) " _
                                   & "LEFT JOIN tblFactuurafspraken " _
                                       & "ON tblFactuurafspraken.ID = tblDagRegistraties.AfspraakID " _
                               & "WHERE tblDagRegistraties.PersoonID=" & pub_iPersoonId & " AND tblDagRegistraties.Datum= '" & myQueryDate & "'"

        'Filter eventueel op klanttype (Particulieren of Organisaties)
        If priv_KlantenTypeValue = KlantenType.Particulieren Then
            ' Rows with a null IsParticulier, such as those without a customer through the left
            ' join, pass both customer-type filters, so indirect hours and articles stay visible.
            sQuery = sQuery & " AND (IsParticulier<>0 OR IsParticulier Is Null)"
        ElseIf priv_KlantenTypeValue = KlantenType.Organisaties Then
            sQuery = sQuery & " AND (IsParticulier=0 OR IsParticulier Is Null)"
        End If
        ' This SQL order is overridden for display, because FilterLijst sorts the table's default
        ' view by ID descending.
        sQuery += " ORDER BY Starttijd, WerkcodeID"

        'Maak een datatable aan en vullen
        PMdturen = New DataTable
        ' Each call builds a fresh table, so edits from elsewhere only show after this method runs
        ' again.
        _database.GetData(sQuery, PMdturen)
        ' The query puts '-' in Zoekcode when there is no customer and in UrenAantal for articles.
        ' Hours with a customer become UrenDirect, hours without one UrenIndirect, and every other
        ' row becomes Stuks, replacing the query's fixed 'True' and 'UrenDirect' values.
        For Each myRow As DataRow In PMdturen.Rows
            If myRow.Item("UrenJN").ToString = "True" AndAlso myRow.Item("Zoekcode").ToString <> "-" Then
                myRow.Item("UrenDirectJN") = "True"
                myRow.Item("Type") = "UrenDirect"
            ElseIf myRow.Item("UrenJN").ToString = "True" AndAlso myRow.Item("Zoekcode").ToString = "-" Then
                myRow.Item("UrenDirectJN") = "False"
                myRow.Item("Type") = "UrenIndirect"
            Else
                myRow.Item("Type") = "Stuks"
            End If
        Next
        ' Accepting changes marks the classification edits as unchanged, so the rows do not look
        ' modified to code that later inspects row state.
        PMdturen.AcceptChanges()
        ' The list is filtered and bound first, then the report buttons are set up for the loaded
        ' day.
        FilterLijst()
        ConfigureerRapportButtons()
    End Sub

    ''' <summary>
    ''' Sets the view's row filter from the option buttons, using the '-' markers from the query.
    ''' Articles have UrenAantal '-'; direct hours have both values filled; indirect hours have
    ''' Zoekcode '-'. If no option is checked, the previous filter and info text stay.
    ''' </summary>
    Private Sub FilterLijst()
        'Filter bepalen en informatie-tekstveld vullen
        If optAlles.IsChecked = True Then
            PMdturen.DefaultView.RowFilter = ""
            txtInfoTekst.Text = "Alle registraties op " & String.Format("{0:dddd d MMMM yyyy}", priv_dGekozenDatum)
        ElseIf optStuks.IsChecked = True Then
            PMdturen.DefaultView.RowFilter = "UrenAantal='-'"
            txtInfoTekst.Text = "Alle artikelregistraties op " & String.Format("{0:dddd d MMMM yyyy}", priv_dGekozenDatum)
        ElseIf optDirecteUren.IsChecked = True Then
            PMdturen.DefaultView.RowFilter = "UrenAantal<>'-' AND Zoekcode<>'-'"
            txtInfoTekst.Text = "Alle directe urenregistraties op " & String.Format("{0:dddd d MMMM yyyy}", priv_dGekozenDatum)
        ElseIf optIndirecteUren.IsChecked = True Then
            PMdturen.DefaultView.RowFilter = "UrenAantal<>'-' AND Zoekcode='-'"
            txtInfoTekst.Text = "Alle indirecte urenregistraties op " & String.Format("{0:dddd d MMMM yyyy}", priv_dGekozenDatum)
        End If

        'ListView vullen
        Try
            'Sorteer PMdturen DataView op ID (DESC => laatst ingevoerd is eerst)
            PMdturen.DefaultView.Sort = "ID DESC"

            'Event-handler lvwUren_SelectionChanged tijdelijk verwijderen
            RemoveHandler lvwUren.SelectionChanged, AddressOf lvwUren_SelectionChanged
            ' The view is rebound while the SelectionChanged handler is detached, so rebinding and
            ' the selection set below do not start lvwUren_SelectionChanged; the handler is
            ' attached again at the end of the method.
            lvwUren.DataContext = PMdturen.DefaultView
        Catch ex As Exception
        End Try

        ' For a given registration its row is selected, scrolled into view and loaded again. If
        ' the row is filtered out, the selected index stays -1, the scroll call throws, and the
        ' empty catch leaves the list unselected.
        If App.RegistratieID <> 0 Then
            'Indien een registratie opgegeven is, dan item selecteren
            Try
                PMmisc.SelectDataRowInListView(lvwUren, "ID", App.RegistratieID.ToString)
                lvwUren.ScrollIntoView(lvwUren.Items(lvwUren.SelectedIndex))
                GetSelectedRecord() 'Reselecteren van hetzelfde record na een wijziging
            Catch ex As Exception
                'Niets doen
            End Try
        Else
            ' Without a registration the list starts unselected, and the sub-registration button
            ' is configured for the no-selection case.
            lvwUren.SelectedIndex = -1
            ConfigureerSubsKnop(False)
        End If

        'Zet de event-handler weer: SelectionChanged=lvwUren_SelectionChanged
        AddHandler lvwUren.SelectionChanged, AddressOf lvwUren_SelectionChanged
    End Sub

    ''' <summary>
    ''' Starts a new input row for the chosen registration type. The checked radio button is read
    ''' before CleanWindow and checked again afterwards, so the type survives the cleanup. With
    ''' neither hours option checked it falls back to articles (chkStuks).
    ''' </summary>
    Public Sub GetNieuweRegel()
        'Bepaal welk registratietype gekozen is
        Dim chkClick As RadioButton = Nothing

        ' Direct hours win when checked; only then is the indirect button tested, so exactly one
        ' button is chosen.
        If chkDirecteUren.IsChecked = True Then
            chkClick = chkDirecteUren
        Else
            If chkIndirecteUren.IsChecked = True Then
                chkClick = chkIndirecteUren
            Else
                chkClick = chkStuks
            End If
        End If

        'Venster opschonen
        CleanWindow()

        'Meteen het gekozen keuzerondje ingedrukt zetten
        chkClick.IsChecked = True

        'Dan verwijzen naar Sub GenerateNieuweRegel
        GenerateNieuweRegel() 'Nieuwe regel genereren
    End Sub
#End Region
End Class
End Namespace
