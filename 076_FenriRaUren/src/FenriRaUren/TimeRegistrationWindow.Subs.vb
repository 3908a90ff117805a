' Handles the sub-items of a time or article registration and checks the entry form before it is
' saved. ConfigureerSubsKnop reads the HasSubs value of the row selected in cmbWerkcode and sets
' the subs button. On a match it calls VulDatatableSubs, which builds a SQL query, loads PMdtSubs,
' binds it to lvwSubs and, for an existing registration, opens PopupSubs. AantalSubsUP and
' AantalSubsDOWN change the Aantal of one PMdtSubs row, found by its VirtualID. CheckValues
' gathers every failed field check into one message and returns False when there is one.
' priv_RegistratieTypeValue decides throughout whether the window works in hours or in article
' quantities.
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media.Imaging
Imports System.Windows.Threading

Namespace FenriRaUren
Partial Public Class TimeRegistrationWindow
    Inherits Window

#Region "Privates"
    'Global Screen Objects
    Private PMdtAfsprakenMatches As DataTable
    ''' <summary>
    ''' Sub rows for the current registration: rebuilt from scratch by each VulDatatableSubs call,
    ''' bound to lvwSubs, and edited in place by AantalSubsUP/DOWN through the VirtualID column.
    ''' </summary>
    Private PMdtSubs As DataTable
    ''' <summary>
    ''' Undefined and UrenDirectRegel are handled as hour registrations (workcode in cmbWerkcode,
    ''' subs value 2); every other value, such as ArtikelRegel, takes the article path (subs value
    ''' 4, cmbWerkcode's ID used as an ArtikelID).
    ''' </summary>
    Private priv_RegistratieTypeValue As RegistratieType

    'Om subs toe te voegen aan (total) dagrecord
    Private Sub ConfigureerSubsKnop(bEnable As Boolean)
        '------------------------------------------------------------------------------------
        '0: (default) grey image + no enabled status ==> Article has no subs
        '2: (green)        enabled status ==> Article has subs
        '4: (green)        enabled status ==> Workcode has subs
        '----------------------------------------------------------------------------------
        imgSubs.Source = New BitmapImage(New Uri("pack://application:,,,/Images/SubComposed.png"))
        ' The button is reset to "not available" first, so every early exit leaves this state with
        ' priv_HasSubs False: no selection, an exception, or a HasSubs value that does not match
        ' the mode.
        imgSubs.ToolTip = "Niet beschikbaar"
        priv_HasSubs = False

        ' 0 means no existing registration is selected in lvwUren; VulDatatableSubs treats 0 as a
        ' new registration.
        Dim iDagregistratieID As Long = 0
        Try
            ' The empty Catch keeps the ID at 0 when no row is selected or its ID cannot be
            ' converted.
            iDagregistratieID = CLng(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwUren), "ID"))
        Catch ex As Exception
        End Try

        Try
            ' With bEnable False only the reset above takes effect.
            If bEnable = True Then
                If priv_RegistratieTypeValue = RegistratieType.RegistratieType_Undefined Or priv_RegistratieTypeValue = RegistratieType.UrenDirectRegel Then
                    'Uren
                    Dim iSubsValue As Integer
                    ' The workcode text, not its numeric ID, is passed on because the article
                    ' query compares it as a quoted string against
                    ' tblWerkcodeArtikelen.WerkcodeID.
                    Dim sWerkcode As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWerkcode), "Werkcode")
                    iSubsValue = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWerkcode), "HasSubs"))
                    ' In hour mode only HasSubs = 2 enables the button; 0, 4 or any other value
                    ' keeps the defaults.
                    If iSubsValue = 2 Then
                        imgSubs.Source = New BitmapImage(New Uri("pack://application:,,,/PM.Images;component/Dark/ArticleSub48.png"))
                        imgSubs.ToolTip = "Klik voor subartikelen, gekoppeld aan deze werkcode"
                        lblSubs.Text = "Aan deze werkcode gekoppelde subartikelen"
                        ' Value 2 makes VulDatatableSubs build the sub-article query.
                        VulDatatableSubs(sWerkcode, 2, iDagregistratieID)
                        priv_HasSubs = True
                    End If
                Else
                    'Werkcode
                    Dim iWerkcodeID As Integer = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWerkcode), "ID"))
                    Dim iSubsValue As Integer
                    ' In this branch only HasSubs = 4 counts; 2 leaves the button disabled.
                    iSubsValue = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWerkcode), "HasSubs"))
                    If iSubsValue = 4 Then
                        imgSubs.Source = New BitmapImage(New Uri("pack://application:,,,/PM.Images;component/Dark/WerkcodeSub48.png"))
                        imgSubs.ToolTip = "Klik voor subwerkcodes, gekoppeld aan dit artikel"
                        lblSubs.Text = "Aan dit artikel gekoppelde subwerkcodes"
                        ' VulDatatableSubs turns this string back into a number with CInt for its
                        ' ArtikelID filter, so it must stay numeric.
                        VulDatatableSubs(iWerkcodeID.ToString, 4, iDagregistratieID)   'iWerkcodeID als STRING verwerken
                        priv_HasSubs = True
                    End If
                End If
            End If
        Catch ex As Exception
            'Do nothing....
        End Try
    End Sub

    ''' <summary>
    ''' Builds the query for the requested subs type. For an existing registration (ID not 0) the
    ''' SQL is a UNION of two parts. The first part is the subs already registered under it, with
    ''' their real Aantal, DagregistratieID and IsGekoppeldJN 'True'. The second part is the linked
    ''' subs not yet registered, with Aantal 0.00, DagregistratieID 0 and IsGekoppeldJN 'False'. A
    ''' new registration gets only the second part. Any iSubsValue other than 2 or 4 leaves strSQL
    ''' empty.
    ''' </summary>
    Private Sub VulDatatableSubs(sCode As String, iSubsValue As Integer, iDagRegistratieID As Long)


        'Voor ARTIKELEN: nodig, omwille van de (urenbasis voor de) calculatie_
        'De datarow heeft daarom de kolom: "UrenJN" nodig
        Dim strSQL As String = ""

        ' Sub-articles: rows carry UrenJN 'False' and SubType 2, which AantalSubsUP/DOWN use to
        ' step in pieces.
        If iSubsValue = 2 Then
            ' 1: Vul datatable mdt_subs met artikel subs
            If iDagRegistratieID <> 0 Then
                ' The trailing " UNION" joins this part to the string appended next with +=, so
                ' both parts must keep the same columns in the same order.
                strSQL = " SELECT ArtikelID AS SubsID, " &
                        "CASE WHEN Naam Is Not Null THEN Naam ELSE '-' END AS Eenheid, " &
                        "Code, tblArtikelen.Omschrijving, 'False' AS UrenJN, " &
                        "tblDagRegistraties.ID AS DagregistratieID, Aantal, 'True' AS IsGekoppeldJN, 2 AS SubType " &
                        "FROM (tblDagRegistraties LEFT JOIN tblArtikelen ON tblDagRegistraties.ArtikelID = tblArtikelen.ID) " &
                        "LEFT JOIN tblArtikelEenheden ON tblArtikelEenheden.ID=tblArtikelen.EenheidID " &
                        "WHERE ArtikelID Is Not Null AND tblDagRegistraties.BasisregistratieID=" & iDagRegistratieID & " UNION"

            End If

            ' += appends to the first part, or to the empty string when there is no registration
            ' ID.
            strSQL += " SELECT ArtikelID AS SubsID, " &
                    "CASE WHEN Naam Is Not Null THEN Naam ELSE '-' END AS Eenheid, " &
                    "Code, tblArtikelen.Omschrijving, 'False' AS UrenJN, " &
                    "0 AS DagregistratieID, 0.00 AS Aantal, 'False' AS IsGekoppeldJN, 2 AS SubType " &
                    "FROM tblWerkcodeArtikelen INNER JOIN tblArtikelen ON tblArtikelen.ID=tblWerkcodeArtikelen.ArtikelID " &
                    "LEFT JOIN tblArtikelEenheden ON tblArtikelEenheden.ID=tblArtikelen.EenheidID " &
                    "WHERE WerkcodeID='" & Replace(sCode, "'", "''") & "'"

            ' Leaves out articles already registered under this registration, so the UNION does
            ' not list them twice, once linked and once with 0.
            If iDagRegistratieID <> 0 Then
                strSQL += " AND ArtikelID NOT IN (SELECT ArtikelID FROM tblDagregistraties WHERE tblDagRegistraties.BasisregistratieID=" & iDagRegistratieID & " AND ArtikelID Is Not Null)"
            End If

        ElseIf iSubsValue = 4 Then

            ' 2: Vul datatable mdt_subs met werkcode subs

            'Subs MET DagId ophalen...
            '--------------------------
            If iDagRegistratieID <> 0 Then
                ' Sub-workcodes: Eenheid is fixed to 'Uur' and UrenJN to 'True', so these rows
                ' count as hours, with SubType 4.
                strSQL = " SELECT WerkcodeID AS SubsID, " &
                        "'Uur' AS Eenheid, " &
                         "WerkcodeID AS Code, tblWerkcodes.Omschrijving, " &
                         "'True' AS UrenJN, tblDagRegistraties.ID AS DagregistratieID, " &
                         "Aantal, 'True' AS IsGekoppeldJN, 4 AS SubType " &
                         "FROM tblDagRegistraties INNER JOIN tblWerkcodes ON tblWerkcodes.Werkcode=tblDagRegistraties.WerkcodeID " &
                         "WHERE WerkcodeID Is Not Null AND tblDagRegistraties.BasisregistratieID=" & iDagRegistratieID & " UNION"
            End If

            'Subs zonder DagId (= de te adden subs)
            '--------------------------------------
            strSQL += " SELECT WerkcodeID AS SubsID, " &
                    "'Uur' AS Eenheid, " &
                    "WerkcodeID AS Code, tblWerkcodes.Omschrijving, " &
                    "'True' AS UrenJN, 0 AS DagregistratieID, " &
                    "0.00 AS Aantal, 'False' AS IsGekoppeldJN, 4 AS SubType " &
                    "FROM tblArtikelWerkcodes INNER JOIN tblWerkcodes ON tblWerkcodes.Werkcode=tblArtikelWerkcodes.WerkcodeID " &
                    "WHERE ArtikelID=" & CInt(sCode)

            'Bij UPDATE de subs, die reeds bestaan uitsluiten. Bij nieuwe registratie MOETEN zoveel mogelijk subs worden getoond
            If iDagRegistratieID <> 0 Then
                ' Same exclusion as for articles; rows with a null or empty WerkcodeID are not
                ' treated as already registered.
                strSQL += " AND WerkcodeID NOT IN (SELECT WerkcodeID FROM tblDagregistraties WHERE tblDagRegistraties.BasisregistratieID=" & iDagRegistratieID & " AND WerkcodeID Is Not Null AND WerkcodeID<>'')"
            End If
        End If

        ' A new table on every call, so quantities entered earlier in lvwSubs are discarded when
        ' the subs are reloaded.
        PMdtSubs = New DataTable
        ' VirtualID numbers the loaded rows 1, 2, 3, …. It is the key AantalSubsUP/DOWN use in
        ' dt.Select. SubsID cannot serve, because article and workcode IDs come from different
        ' tables.
        Dim virtualID As New DataColumn
        virtualID.DataType = System.Type.GetType("System.Int32")
        virtualID.ColumnName = "VirtualID"
        virtualID.AutoIncrement = True
        virtualID.AutoIncrementSeed = 1
        virtualID.AutoIncrementStep = 1
        ' The column is added before GetData fills the table, so each loaded row gets its number
        ' as it is added.
        PMdtSubs.Columns.Add(virtualID)

        _database.GetData(strSQL, PMdtSubs)

        ' The popup opens only when there are rows and an existing registration is being edited;
        ' for a new registration the list is bound but stays closed.
        If PMdtSubs.Rows.Count > 0 Then
            If iDagRegistratieID <> 0 Then
                ' Mouse placement shows the popup at the pointer; StaysOpen keeps it open when the
                ' user clicks elsewhere in the window.
                PopupSubs.Placement = Primitives.PlacementMode.Mouse
                PopupSubs.IsOpen = True
                PopupSubs.StaysOpen = True
            End If
        End If

        ' Bound after loading, so lvwSubs always shows the table from the latest call.
        Me.lvwSubs.DataContext = PMdtSubs

    End Sub

    ''' <summary>
    ''' Steps Aantal up by a unit set by the checkboxes. Articles (SubType 2) go up by 1 when
    ''' chk01stuks is checked, else by 5. Workcodes go up by 0.1 (chk6Min), 0.25 (chk15Min) or 1/60.
    ''' Because the result is stored rounded to two decimals, the 1/60 step traces 0 → "0.02" →
    ''' 0.0367 → "0.04".
    ''' </summary>
    Private Sub AantalSubsUP(dt As DataTable, iID As Long)
        ' No matching VirtualID gives an empty array, and nothing changes.
        Dim dr() As DataRow = dt.Select("VirtualID=" & CStr(iID))
        Try
            For Each r As DataRow In dr
                Dim vaantal As Double
                vaantal = CDbl(r("Aantal"))
                If CInt(r("SubType")) = 2 Then
                    'Artikelen
                    If chk01stuks.IsChecked = True Then vaantal += 1 Else vaantal += 5.0
                Else 'cnt=4: Werkcodes
                    ' A workcode row at exactly 24 is left unchanged; Exit Sub also skips
                    ' AcceptChanges.
                    If vaantal = 24 Then Exit Sub
                    If chk6Min.IsChecked = True Then
                        vaantal += 0.1
                    ElseIf chk15Min.IsChecked = True Then
                        vaantal += 0.25
                    Else
                        vaantal += 1 / 60
                    End If
                End If
                ' The linked flag follows the quantity, so stepping a row back to 0 marks it as
                ' not linked.
                If vaantal <> 0 Then
                    r("IsGekoppeldJN") = "True"
                Else
                    r("IsGekoppeldJN") = "False"
                End If
                ' Stored as text with two decimals; the next click parses it again with CDbl.
                r("Aantal") = String.Format("{0:#0.00}", vaantal)
            Next
            ' Commits the edits so the rows read as unchanged. Any exception, such as a
            ' non-numeric Aantal, ends the loop silently.
            dt.AcceptChanges()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of AantalSubsUP: the same row lookup, units and checkboxes, but it subtracts.
    ''' </summary>
    Private Sub AantalSubsDOWN(dt As DataTable, iID As Long)
        Dim dr() As DataRow = dt.Select("VirtualID=" & CStr(iID))
        Try
            For Each r As DataRow In dr
                Dim vaantal As Double
                vaantal = CDbl(r("Aantal"))
                If CInt(r("SubType")) = 2 Then
                    'Artikelen
                    If chk01stuks.IsChecked = True Then vaantal -= 1 Else vaantal -= 5.0
                Else 'cnt=4: Werkcodes
                    ' A workcode row at exactly -24 is left unchanged; other values keep stepping
                    ' down.
                    If vaantal = -24 Then Exit Sub
                    If chk6Min.IsChecked = True Then
                        vaantal -= 0.1
                    ElseIf chk15Min.IsChecked = True Then
                        vaantal -= 0.25
                    Else
                        vaantal -= 1 / 60
                    End If
                End If
                ' As in AantalSubsUP, a row that reaches 0 is marked as not linked.
                If vaantal <> 0 Then
                    r("IsGekoppeldJN") = "True"
                Else
                    r("IsGekoppeldJN") = "False"
                End If
                r("Aantal") = String.Format("{0:#0.00}", vaantal)
            Next
            dt.AcceptChanges()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs the field checks in order, adding each failure in front of sCheckmsgBox, so the last
    ''' failing check is listed first. A zero or unreadable quantity jumps straight to Einde and
    ''' skips the rest. Returns True only when no message was collected; otherwise it shows one
    ''' message box and returns False.
    ''' </summary>
    Private Function CheckValues() As Boolean
        'Check Values
        '---------------------------------------------------------------
        Dim sCheckmsgBox As String = ""
        ' Decimal is used so the 24-hour total is compared without binary rounding.
        Dim decTotaal As Decimal = 0

        Try
            'Check Uren
            decTotaal = CDec(txtUren.Text)
            ' A zero quantity is reported with a mode-specific text, and no further checks run.
            If decTotaal = 0 Then
                If priv_RegistratieTypeValue = RegistratieType.RegistratieType_Undefined Or priv_RegistratieTypeValue = RegistratieType.UrenDirectRegel Then
                    sCheckmsgBox = "- U hebt geen uren ingevoerd!" & Environment.NewLine & sCheckmsgBox
                Else
                    sCheckmsgBox = "- U hebt geen aantal (artikelen) ingevoerd!" & Environment.NewLine & sCheckmsgBox
                End If
                txtUren.Focus()
                txtUren.SelectAll()
                GoTo Einde
            Else
                If priv_RegistratieTypeValue = RegistratieType.RegistratieType_Undefined Or priv_RegistratieTypeValue = RegistratieType.UrenDirectRegel Then
                    'Uren
                    'Check Totaal aantal uren per dag is < 24
                    'Huidige regel NIET meenemen in datarowfilter!!!!
                    '------------------------------------------------------
                    Dim decTotaalGeregistreerdeUrenOpID As Decimal = 0
                    ' DayOfWeek.ToString returns the English enum name whatever the culture, so
                    ' the Case labels match and pick that weekday's registered-hours total.
                    Dim sWeekdag As String = priv_dGekozenDatum.DayOfWeek.ToString
                    Select Case sWeekdag
                        Case "Monday"
                            decTotaalGeregistreerdeUrenOpID = CDec(txtMaGeregistreerdeUren.Text)
                        Case "Tuesday"
                            decTotaalGeregistreerdeUrenOpID = CDec(txtDiGeregistreerdeUren.Text)
                        Case "Wednesday"
                            decTotaalGeregistreerdeUrenOpID = CDec(txtWoGeregistreerdeUren.Text)
                        Case "Thursday"
                            decTotaalGeregistreerdeUrenOpID = CDec(txtDoGeregistreerdeUren.Text)
                        Case "Friday"
                            decTotaalGeregistreerdeUrenOpID = CDec(txtVrGeregistreerdeUren.Text)
                        Case "Saturday"
                            decTotaalGeregistreerdeUrenOpID = CDec(txtZaGeregistreerdeUren.Text)
                        Case "Sunday"
                            decTotaalGeregistreerdeUrenOpID = CDec(txtZoGeregistreerdeUren.Text)
                    End Select
                    ' When an existing line is edited, its own old Aantal is taken out of the day
                    ' total first. Example: day total 20 with a selected line of 3. A new value of
                    ' 5 gives 20 - 3 + 5 = 22, which is accepted; a new value of 8 gives 25, which
                    ' is rejected.
                    If priv_bNieuweRegel = False Then
                        'Bestaande regel: correctie, dus: eerst decGeregistreerdeUrenOpID vrijmaken!
                        Dim decGeselecteerdeRegel = CDec(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwUren), "Aantal"))
                        decTotaalGeregistreerdeUrenOpID = decTotaalGeregistreerdeUrenOpID - decGeselecteerdeRegel
                    End If

                    ' The 24-hour limit is checked only in hour mode; article quantities have no
                    ' daily cap.
                    If decTotaalGeregistreerdeUrenOpID + decTotaal > 24 Then
                        sCheckmsgBox = "- De totale ureninvoer op de geselecteerde datum zou uitkomen op " & CStr(decTotaalGeregistreerdeUrenOpID + decTotaal) & ". U kunt niet meer dan 24 uren per dag registreren!" & Environment.NewLine & sCheckmsgBox
                    End If
                End If
            End If
        Catch ex As Exception
            ' Reached when txtUren, a weekday total or the selected line's Aantal cannot be
            ' converted; the message is chosen by mode.
            If priv_RegistratieTypeValue = RegistratieType.RegistratieType_Undefined Or priv_RegistratieTypeValue = RegistratieType.UrenDirectRegel Then
                sCheckmsgBox = "- De invoer van het aantal uren bevat een onjuiste getalsnotatie!" & Environment.NewLine & sCheckmsgBox
            Else
                sCheckmsgBox = "- De invoer van het aantal artikelen bevat een onjuiste getalsnotatie!" & Environment.NewLine & sCheckmsgBox
            End If
            txtUren.Focus()
            txtUren.SelectAll()
            GoTo Einde
        End Try

        ' The entity check here covers only Undefined; UrenDirectRegel and ArtikelRegel check the
        ' entity again further down.
        If priv_RegistratieTypeValue = RegistratieType.RegistratieType_Undefined Then
            Try
                'Check Aanwezigheid 'en waarde' entiteit indien getekend als zijnde gekoppeld aan medewerker
                Dim iTest As Long = CLng(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbEntiteit), "ID"))
            Catch ex As Exception
                sCheckmsgBox = "- Het veld 'Entiteit' bevat een onjuiste waarde (indien de entiteit is gekoppeld aan de medewerker dient deze in uw personeelskaart te zijn ingevoerd!)." & Environment.NewLine & sCheckmsgBox
                cmbEntiteit.Focus()
            End Try
        End If

        ' Only direct hour lines need a tariff; an empty TariefcodeID fails the check.
        If priv_RegistratieTypeValue = RegistratieType.UrenDirectRegel Then
            Try
                'Controle op niet leegboolean
                If PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbTariefcode), "TariefcodeID") = "" Then
                    sCheckmsgBox = "- Het veld 'Tarief' bevat een onjuiste waarde!" & Environment.NewLine & Environment.NewLine & "Indien u geen toegang heeft tot het veld 'Tariefcode', dan dienen bij u als gebruiker cq. bij de door u geselecteerde werkcode (afhankelijk van de gekozen instellingen in beheer) standaard geldige tariefcodes te zijn gekoppeld." & Environment.NewLine & Environment.NewLine & "Mogelijk komen prijsperiodes niet overeen met de datum van vandaag, of is de geldigheidsduur van de aan u gekoppelde tariefcode verlopen." & Environment.NewLine & Environment.NewLine & "Neem evt. contact op met uw (systeem)beheerder." & Environment.NewLine & sCheckmsgBox
                    cmbTariefcode.Focus()
                End If
            Catch ex As Exception
                ' When reading the tariff throws, a message is added only if the combo shows text;
                ' with a blank combo this step adds nothing.
                If cmbTariefcode.Text <> "" Then
                    sCheckmsgBox = "- Het veld 'Tarief' bevat een onjuiste waarde!" & Environment.NewLine & Environment.NewLine & "Indien u geen toegang heeft tot het veld 'Tariefcode', dan dienen bij u als gebruiker cq. bij de door u geselecteerde werkcode (afhankelijk van de gekozen instellingen in beheer) standaard geldige tariefcodes te zijn gekoppeld." & Environment.NewLine & Environment.NewLine & "Mogelijk komen prijsperiodes niet overeen met de datum van vandaag, of is de geldigheidsduur van de aan u gekoppelde tariefcode verlopen." & Environment.NewLine & Environment.NewLine & "Neem evt. contact op met uw (systeem)beheerder." & Environment.NewLine & sCheckmsgBox
                    cmbTariefcode.Focus()
                End If
            End Try
        End If

        ' Article lines need a price taken from the combo's list; an empty EenheidsprijsDecimaal
        ' fails the check.
        If priv_RegistratieTypeValue = RegistratieType.ArtikelRegel Then
            Try
                'Controle op niet leegboolean
                If PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbArtikelPrijs), "EenheidsprijsDecimaal").ToString = "" Then
                    sCheckmsgBox = "- Het veld 'Artikelprijs' bevat geen of een onjuiste waarde (let op: u mag ook niet zelf een willekeurige waarde intypen)." & Environment.NewLine & Environment.NewLine & " Indien u geen toegang heeft tot dit veld, dan dienen aan de door u geselecteerde artikelcode standaard prijzen te zijn gekoppeld. Is dit niet het geval, dan kunnen de door u opgevoerde artikelregistraties niet worden opgeslagen! Neem evt. contact op met uw (systeem)beheerder." & Environment.NewLine & sCheckmsgBox
                End If
            Catch ex As Exception
                ' As with the tariff, an exception adds a message only when cmbArtikelPrijs shows
                ' text.
                If cmbArtikelPrijs.Text <> "" Then
                    sCheckmsgBox = "- Het veld 'Artikelprijs' bevat geen of een onjuiste waarde (let op: u mag ook niet zelf een willekeurige waarde intypen)." & Environment.NewLine & Environment.NewLine & " Indien u geen toegang heeft tot dit veld, dan dienen aan de door u geselecteerde artikelcode standaard prijzen te zijn gekoppeld. Is dit niet het geval, dan kunnen de door u opgevoerde artikelregistraties niet worden opgeslagen! Neem evt. contact op met uw (systeem)beheerder." & Environment.NewLine & sCheckmsgBox
                End If
            End Try
        End If

        'Controles op Werkcode & Relatie ID
        '------------------------------------------------------------------------------
        Try
            ' Applies to every registration type; outside hour mode the same combo is reported as
            ' 'Artikelcode'.
            Dim iTest As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWerkcode), "Werkcode")
            If iTest = "" Then
                If priv_RegistratieTypeValue = RegistratieType.RegistratieType_Undefined Or priv_RegistratieTypeValue = RegistratieType.UrenDirectRegel Then
                    sCheckmsgBox = "- Het veld 'Werkcode' bevat een onjuiste waarde!" & Environment.NewLine & sCheckmsgBox
                Else
                    sCheckmsgBox = "- Het veld 'Artikelcode' bevat een onjuiste waarde!" & Environment.NewLine & sCheckmsgBox
                End If
                cmbWerkcode.Focus()
            End If
        Catch ex As Exception
            ' An exception adds a message only when cmbWerkcode shows text.
            If cmbWerkcode.Text <> "" Then
                If priv_RegistratieTypeValue = RegistratieType.RegistratieType_Undefined Or priv_RegistratieTypeValue = RegistratieType.UrenDirectRegel Then
                    sCheckmsgBox = "- Het veld 'Werkcode' bevat een onjuiste waarde!" & Environment.NewLine & sCheckmsgBox
                Else
                    sCheckmsgBox = "- Het veld 'Artikelcode' bevat een onjuiste waarde!" & Environment.NewLine & sCheckmsgBox
                End If
                cmbWerkcode.Focus()
            End If
        End Try

        'Extra controles op JAARCODE en KLANT voor UrenDirectRegel en ArtikelRegel
        If priv_RegistratieTypeValue = RegistratieType.UrenDirectRegel Or priv_RegistratieTypeValue = RegistratieType.ArtikelRegel Then
            Try
                ' Fails when nothing is selected or the selected item is not a ComboBoxItem;
                ' either case is reported as an invalid 'Boekjaar'.
                Dim iTest As String = CType(cmbJaarcode.SelectedItem, ComboBoxItem).Content.ToString
            Catch ex As Exception
                sCheckmsgBox = "- Het veld 'Boekjaar' bevat een onjuiste waarde." & Environment.NewLine & sCheckmsgBox
                cmbJaarcode.Focus()
            End Try

            Try
                'Controle op Entiteit als ZAKELIJK --> zie bij CheckValues (begin sub)
                Dim iTest As Long = CLng(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbEntiteit), "ID"))
            Catch ex As Exception
                sCheckmsgBox = "- Het veld 'Entiteit' bevat een onjuiste waarde (indien de entiteit is gekoppeld aan de medewerker dient deze in uw personeelskaart te zijn ingevoerd!)." & Environment.NewLine & sCheckmsgBox
                cmbEntiteit.Focus()
            End Try

            Try
                ' The customer must be a selected row with a numeric RelatieID; a failed
                ' conversion reports 'Klant'.
                Dim iTest As Long = CLng(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbKlant), "RelatieID"))
            Catch ex As Exception
                sCheckmsgBox = "- Het veld 'Klant' bevat een onjuiste waarde." & Environment.NewLine & sCheckmsgBox
                cmbKlant.Focus()
            End Try

            'Check op afspraakmatch
            If Not PMdtAfsprakenMatches Is Nothing Then
                ' None or a single match needs no choice; only two or more matches require one to
                ' be checked.
                If PMdtAfsprakenMatches.Rows.Count > 1 Then
                    'Moet een afspraak worden gekozen: vink uit of aan
                    Dim bAangevinkt As Boolean = False
                    For Each r As DataRow In PMdtAfsprakenMatches.Rows
                        ' One checked row is enough to pass.
                        If CBool(r("Aangevinkt")) = True Then bAangevinkt = True
                    Next
                    If bAangevinkt = False Then
                        sCheckmsgBox = "- Er zijn meerdere afspraakmatches, maar u hebt geen keuze gemaakt." & Environment.NewLine & sCheckmsgBox
                    End If
                End If
            End If

        End If

' Shared exit for the early jumps and for normal completion.
Einde:
        'Print boodschap + messagebox + focus (indien nodig)
        '------------------------------------------------
        If sCheckmsgBox <> "" Then
            CheckValues = False
            ' The override cursor is cleared so the message box is not shown under a wait
            ' cursor.
            Cursor = Input.Cursors.Arrow
            Input.Mouse.OverrideCursor = Nothing
            ' All collected messages are shown in one box with the window as owner, followed by
            ' the notice that the input cannot be saved.
            PMmisc.msgBoxInfo(sCheckmsgBox & Environment.NewLine & Environment.NewLine & "Uw huidige invoer kan niet worden opgeslagen.", MessageBoxButton.OK, Me)
            CheckValues = False
            Exit Function
        Else
            ' An empty message means every check that applied to this registration type passed.
            CheckValues = True
            Exit Function
        End If
    End Function

#End Region

End Class

End Namespace
