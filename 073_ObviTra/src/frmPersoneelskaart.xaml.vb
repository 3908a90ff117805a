' Loads and shows a personnel card in this window. The employee picker is filled by a
' role-dependent query, and choosing an employee loads that person's tblPersoneelEigen row into
' the form's DataContext. The load then runs helpers for responsibilities, assigned company
' assets, partner fields, children, contracts, training, functions and department-head notes. Role
' flags, App.PersoonID and App.PersoneelsID, and one-time tab flags decide what is visible and
' loaded. Change tracking depends on order: handlers are detached before binding and reattached
' only after AcceptChanges, so loading a card never counts as an edit.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports System.Windows.Input
Imports System.Windows.Threading
Imports ObviTra.PMmisc

Partial Public Class PersonnelCardWindow
    Inherits Windows.Window

#Region "Subs en functions NIET tijdens Opstarten"

    ''' <summary>
    ''' Shows or hides every partner control and its label based on chkPartner. IsChecked is a
    ''' nullable Boolean, so an indeterminate (Nothing) state fails the "= True" test and takes the
    ''' hiding branch. Hidden rather than Collapsed keeps the layout space, so the rest of the form
    ''' does not shift.
    ''' </summary>
    Private Sub ConfigureerPartnerGegevens()
        If chkPartner.IsChecked = True Then
            txtNaamPartner.Visibility = Windows.Visibility.Visible
            grpGeslachtPartner.Visibility = Windows.Visibility.Visible
            txtSofinummerPartner.Visibility = Windows.Visibility.Visible
            dpGeboortedatumPartner.Visibility = Windows.Visibility.Visible
            dpDatumOverlijdenPartner.Visibility = Windows.Visibility.Visible
            dpDatumScheiden.Visibility = Windows.Visibility.Visible
            dpTrouwdatum.Visibility = Windows.Visibility.Visible
            txtTelefoonnummerPartner.Visibility = Windows.Visibility.Visible
            lblBSNPartner.Visibility = Windows.Visibility.Visible
            lblGebDatumPartner.Visibility = Windows.Visibility.Visible
            lblOverlijdensDatumPartner.Visibility = Windows.Visibility.Visible
            lblTrouwDatum.Visibility = Windows.Visibility.Visible
            lblScheidingsDatum.Visibility = Windows.Visibility.Visible
            lblTelefoonnummerPartner.Visibility = Windows.Visibility.Visible

            cmbVoorvoegselsPartner.Visibility = Windows.Visibility.Visible
            txtVoorlettersPartner.Visibility = Windows.Visibility.Visible
            txtRoepNaamPartner.Visibility = Windows.Visibility.Visible
            txtTussenvoegselsPartner.Visibility = Windows.Visibility.Visible
            txtAchternaamPartner.Visibility = Windows.Visibility.Visible
            txtTussenvoegselsGeboortenaamPartner.Visibility = Windows.Visibility.Visible
            txtGeboorteNaamPartner.Visibility = Windows.Visibility.Visible
            cmbAchtervoegselsPartner.Visibility = Windows.Visibility.Visible


            lblVoorvoegselsPartner.Visibility = Windows.Visibility.Visible
            lblVoorlettersPartner.Visibility = Windows.Visibility.Visible
            lblRoepnaamPartner.Visibility = Windows.Visibility.Visible
            lblTussenvoegselsPartner.Visibility = Windows.Visibility.Visible
            lblAchternaamPartner.Visibility = Windows.Visibility.Visible
            lblTussenvoegselsGeboortenaamPartner.Visibility = Windows.Visibility.Visible
            lblGeboortenaamPartner.Visibility = Windows.Visibility.Visible
            lblAchtervoegselsPartner.Visibility = Windows.Visibility.Visible

            ' This only makes the option available; it does not change which option is checked.
            optPlusPartner.IsEnabled = True
        Else
            txtNaamPartner.Visibility = Windows.Visibility.Hidden
            grpGeslachtPartner.Visibility = Windows.Visibility.Hidden
            txtSofinummerPartner.Visibility = Windows.Visibility.Hidden
            dpGeboortedatumPartner.Visibility = Windows.Visibility.Hidden
            dpDatumOverlijdenPartner.Visibility = Windows.Visibility.Hidden
            dpTrouwdatum.Visibility = Windows.Visibility.Hidden
            dpDatumScheiden.Visibility = Windows.Visibility.Hidden
            txtTelefoonnummerPartner.Visibility = Windows.Visibility.Hidden
            lblBSNPartner.Visibility = Windows.Visibility.Hidden
            lblGebDatumPartner.Visibility = Windows.Visibility.Hidden
            lblOverlijdensDatumPartner.Visibility = Windows.Visibility.Hidden
            lblTrouwDatum.Visibility = Windows.Visibility.Hidden
            lblScheidingsDatum.Visibility = Windows.Visibility.Hidden
            lblTelefoonnummerPartner.Visibility = Windows.Visibility.Hidden

            cmbVoorvoegselsPartner.Visibility = Windows.Visibility.Hidden
            txtVoorlettersPartner.Visibility = Windows.Visibility.Hidden
            txtRoepNaamPartner.Visibility = Windows.Visibility.Hidden
            txtTussenvoegselsPartner.Visibility = Windows.Visibility.Hidden
            txtAchternaamPartner.Visibility = Windows.Visibility.Hidden
            txtTussenvoegselsGeboortenaamPartner.Visibility = Windows.Visibility.Hidden
            txtGeboorteNaamPartner.Visibility = Windows.Visibility.Hidden
            cmbAchtervoegselsPartner.Visibility = Windows.Visibility.Hidden

            lblVoorvoegselsPartner.Visibility = Windows.Visibility.Hidden
            lblVoorlettersPartner.Visibility = Windows.Visibility.Hidden
            lblRoepnaamPartner.Visibility = Windows.Visibility.Hidden
            lblTussenvoegselsPartner.Visibility = Windows.Visibility.Hidden
            lblAchternaamPartner.Visibility = Windows.Visibility.Hidden
            lblTussenvoegselsGeboortenaamPartner.Visibility = Windows.Visibility.Hidden
            lblGeboortenaamPartner.Visibility = Windows.Visibility.Hidden
            lblAchtervoegselsPartner.Visibility = Windows.Visibility.Hidden

            ' Without a partner, the single option is forced and the partner option disabled, so a
            ' partner-based choice cannot remain selected while the partner fields are hidden.
            optSingle.IsChecked = True
            optPlusPartner.IsEnabled = False
        End If
    End Sub

    ''' <summary>
    ''' Reads the factor from the one system row with ID=1 and shows it as text in txtFTE.
    ''' </summary>
    Private Sub VulFTEfactor()
        'FTE factor enkel in Systeem tabel. Deze kan echter verandert worden via de personeelskaart, waarin dan telkens het overal aangepast wordt.
        ' Ook via historiek kan de factor aangepast worden.
        txtFTE.Text = _database.GetValue("FTEfactor", "Systeem", "ID=1").ToString
    End Sub

    ''' <summary>
    ''' Builds the picker query from the checkbox and the user's role. For active staff, a manager
    ''' sees everyone not yet out of service (no leaving date, or one after today) and not deceased,
    ''' excluding the Admin login. A department head sees staff in their departments plus their own
    ''' card, and anyone else sees only their own record. The inactive branch uses the same filter
    ''' whatever the role.
    ''' </summary>
    Private Sub VulPersoneelLijst()
        Dim sStandaardSelectie As String = ""
        Dim sSQL As String = ""

' Jump target used when an empty inactive list forces a rebuild with the active selection.
Opnieuw:
        If chkActief.IsChecked = True Then
            If pub_bBeheerder Then
                sSQL = " SELECT PersoneelsId, NaamPersoneel, PersoonID FROM tblPersoneelEigen WHERE (DatumUitDienst Is Null OR DatumUitDienst>'" & pub_sToday & "') AND (DatumOverlijden Is Null) AND (PersoneelsId Is Not Null AND Inlognaam<>'Admin') ORDER BY PersoneelsId"

            ElseIf pub_bAfdelingshoofd Then
                ' Collects the IDs of departments headed by the current user for the IN lists
                ' below. For example, departments 3 and 7 build ", 3, 7", and Substring(2) turns
                ' that into "3, 7".
                sStandaardSelectie = "SELECT Afdeling AS Naam, AfdelingID FROM tblAfdelingen WHERE Afdelingshoofd=" & App.PersoonID & ""
                Dim dt As New DataTable
                _database.GetData(sStandaardSelectie, dt)
                sStandaardSelectie = ""
                For Each row As DataRow In dt.Rows
                    sStandaardSelectie &= ", " & row.Item("AfdelingID").ToString
                Next
                ' Needs at least one department row: with none, the string stays empty, and
                ' Substring(2) throws outside the Try below.
                sStandaardSelectie = sStandaardSelectie.Substring(2)

                'Afdelingshoofden zien ook hun eigen kaart en deze van hun medewerkers
                sSQL = " SELECT PersoneelsId, NaamPersoneel, tblPersoneelEigen.PersoonID FROM tblPersoneelEigen LEFT JOIN tblPersoneelEigenFuncties ON tblPersoneelEigenFuncties.PersoonID=tblPersoneelEigen.PersoonID" &
                            " WHERE (DatumUitDienst Is Null OR DatumUitDienst>'" & pub_sToday & "') AND (DatumOverlijden Is Null)" &
                                    " AND (PersoneelsId Is Not Null AND Inlognaam<>'Admin')" &
                                    " AND ((tblPersoneelEigenFuncties.AfdelingID In (" & sStandaardSelectie & "))" &
                                           " OR (tblPersoneelEigenFuncties.AfdelingID Not In (" & sStandaardSelectie & ")) AND (tblPersoneelEigen.PersoonID=" & App.PersoonID & "))" &
                                    " GROUP BY PersoneelsId, NaamPersoneel, tblPersoneelEigen.PersoonID"
            Else
                'gewone medewerker ziet enkel zijn eigen kaart
                sSQL = " SELECT PersoneelsId, NaamPersoneel, PersoonID FROM tblPersoneelEigen WHERE PersoonID=" & App.PersoonID & ""
            End If
        Else
            'Actieven niet aangevinkt > inactieven tonen
            sSQL = " SELECT PersoneelsId, NaamPersoneel, PersoonID FROM tblPersoneelEigen WHERE ((DatumUitDienst Is Not Null AND DatumUitDienst<='" & pub_sToday & "') OR (DatumOverlijden Is Not Null)) AND (PersoneelsId Is Not Null  AND Inlognaam<>'Admin') ORDER BY PersoneelsId"
        End If

        Try
            'Personeelslijst
            Dim PMdtPersoneelsLijst As New DataTable
            _database.GetData(sSQL, PMdtPersoneelsLijst)
            ' GetValueOrDefault treats an indeterminate checkbox as unchecked, so that state
            ' counts as the inactive view here.
            If PMdtPersoneelsLijst.Rows.Count = 0 AndAlso Not chkActief.IsChecked.GetValueOrDefault() Then
                PMmisc.msgBoxInfo("Geen inactieve personeelsleden aangetroffen.", Windows.MessageBoxButton.OK, Me)
                ' Checking chkActief ends the jump: the rebuilt query takes the active branch, and
                ' the test above requires the box to be unchecked, so the loop runs at most once
                ' more.
                chkActief.IsChecked = True
                ' An empty inactive result switches to the active selection and builds the query again from
                ' the top.
                GoTo Opnieuw
            End If
            ' The department-head query only groups and has no ORDER BY, so the view is sorted
            ' here to give every role the same order.
            PMdtPersoneelsLijst.DefaultView.Sort = "PersoneelsId"
            ' The handler is detached so that rebinding the combo does not load a card. This
            ' method does not add it back, so a caller must reattach it before selections load
            ' cards again.
            RemoveHandler cmbPersoneel.SelectionChanged, AddressOf cmbPersoneel_SelectionChanged
            cmbPersoneel.DataContext = PMdtPersoneelsLijst.DefaultView
            ' Column.ToString returns the column name, so the selected value path becomes
            ' "PersoneelsId".
            cmbPersoneel.SelectedValuePath = PMdtPersoneelsLijst.Columns.Item("PersoneelsId").ToString

        Catch ex As Exception
            'Selectie is de tabel niet volledig gevuld met waarden die voldoen aan criteria: PersoneelsId<>null EN Datum OmschrijvingArbeidsRelatie<>null
        End Try

    End Sub

    ''' <summary>
    ''' One query reads all work codes with a nonzero Indirect flag. It has no department filter, so
    ''' every user gets the same codes. Each of the six leave-code combos is bound to its own copy
    ''' of that table, so a change to one combo's data or view cannot reach the others.
    ''' </summary>
    Private Sub VulVerlofWerkcodesLijsten()
        'werkcodes invullen enkel voor hun afdeling bij de afdelingshoofden
        Dim sSQL As String = ""
        sSQL = "SELECT tblWerkcodes.Werkcode, tblWerkcodes.Omschrijving FROM tblWerkcodes WHERE tblWerkcodes.Indirect<>0 " &
               "ORDER BY tblWerkcodes.Werkcode"
        Try
            Dim dtWerkcodesVerlof As New DataTable
            _database.GetData(sSQL, dtWerkcodesVerlof)
            cmbVVcode.DataContext = dtWerkcodesVerlof
            cmbVVcode.SelectedValuePath = dtWerkcodesVerlof.Columns.Item("Werkcode").ToString

            Dim dtWerkcodesTvT As New DataTable
            ' Copy duplicates both the schema and the rows; the new DataTable made on the line
            ' above is simply replaced.
            dtWerkcodesTvT = dtWerkcodesVerlof.Copy
            cmbATVcode.DataContext = dtWerkcodesTvT
            cmbATVcode.SelectedValuePath = dtWerkcodesTvT.Columns.Item("Werkcode").ToString

            Dim dtWerkcodesBV As New DataTable
            dtWerkcodesBV = dtWerkcodesVerlof.Copy
            cmbBVcode.DataContext = dtWerkcodesBV
            cmbBVcode.SelectedValuePath = dtWerkcodesBV.Columns.Item("Werkcode").ToString

            Dim dtWerkcodesSV As New DataTable
            dtWerkcodesSV = dtWerkcodesVerlof.Copy
            cmbSVcode.DataContext = dtWerkcodesSV
            cmbSVcode.SelectedValuePath = dtWerkcodesSV.Columns.Item("Werkcode").ToString

            Dim dtWerkcodesZV As New DataTable
            dtWerkcodesZV = dtWerkcodesVerlof.Copy
            cmbZVcode.DataContext = dtWerkcodesZV
            cmbZVcode.SelectedValuePath = dtWerkcodesZV.Columns.Item("Werkcode").ToString

            Dim dtWerkcodesFV As New DataTable
            dtWerkcodesFV = dtWerkcodesVerlof.Copy
            cmbFeestCode.DataContext = dtWerkcodesFV
            cmbFeestCode.SelectedValuePath = dtWerkcodesFV.Columns.Item("Werkcode").ToString
            ' Runs only after all six combos are bound, because setting Text selects a matching
            ' item only when the items are present.
            VulVastgelegdeVerlofcodes()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Applies the configured code for each leave type by setting the combo's Text. An empty
    ''' setting clears the selection with SelectedIndex -1 instead of leaving a previous choice.
    ''' </summary>
    Private Sub VulVastgelegdeVerlofcodes()
        If pub_sWerkcodeVV <> "" Then : cmbVVcode.Text = pub_sWerkcodeVV : Else : cmbVVcode.SelectedIndex = -1 : End If
        If pub_sWerkcodeTvT <> "" Then : cmbATVcode.Text = pub_sWerkcodeTvT : Else : cmbATVcode.SelectedIndex = -1 : End If
        If pub_sWerkcodeBV <> "" Then : cmbBVcode.Text = pub_sWerkcodeBV : Else : cmbBVcode.SelectedIndex = -1 : End If
        If pub_sWerkcodeSV <> "" Then : cmbSVcode.Text = pub_sWerkcodeSV : Else : cmbSVcode.SelectedIndex = -1 : End If
        If pub_sWerkcodeZV <> "" Then : cmbZVcode.Text = pub_sWerkcodeZV : Else : cmbZVcode.SelectedIndex = -1 : End If
        If pub_sWerkcodeFV <> "" Then : cmbFeestCode.Text = pub_sWerkcodeFV : Else : cmbFeestCode.SelectedIndex = -1 : End If
    End Sub

    ''' <summary>
    ''' Takes the person from txtPersoonID, which the record binding fills, so it must run after
    ''' LayoutRoot gets its DataContext. If the text is empty or not numeric, CInt throws before
    ''' PersonnelTable is replaced, and the list keeps its previous contents.
    ''' </summary>
    Private Sub VulVerantwoordelijkhedenMedewerker()
        Try
            Dim sSQL As String = " SELECT Verantwoordelijken.PersoonID, Verantwoordelijkheden.Code, Verantwoordelijkheden.omschrijving, Verantwoordelijkheden.Module FROM Verantwoordelijkheden INNER JOIN Verantwoordelijken ON Verantwoordelijkheden.ID = Verantwoordelijken.VerantwoordelijkheidID WHERE PersoonID=" & CInt(txtPersoonID.Text) & " ORDER BY Verantwoordelijkheden.omschrijving"
            PersonnelTable = New DataTable
            _database.GetData(sSQL, PersonnelTable)
            lvwOverigeVerantwoordelijkheden.DataContext = PersonnelTable
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Merges two sources for the person: loaned company property, where the end date is the actual
    ''' return date and otherwise the planned one, and vehicle usage periods. VoertuigJN (0 or 1)
    ''' records which table each row came from. UNION also drops rows that are exact duplicates.
    ''' </summary>
    Public Sub VulLijstToegewezenBedrijfsmiddelen()
        Try

            Dim sSQL As String
            sSQL = " SELECT tblPersoneelEigenBedrijfseigendommen.ID, 0 AS VoertuigJN, tblPersoneelEigenBedrijfseigendommenToewijzingen.Uitleendatum AS Begindatum, CASE WHEN WerkelijkeInleverdatum Is Not NULL THEN WerkelijkeInleverdatum ELSE GeplandeInleverdatum END AS Einddatum, Soort, Type, Serienummer as Nummer FROM ((tblPersoneelEigenBedrijfseigendommen INNER JOIN tblPersoneelEigenBedrijfseigendommenSoorten ON tblPersoneelEigenBedrijfseigendommen.BedrijfseigendomSoortID = tblPersoneelEigenBedrijfseigendommenSoorten.ID) INNER JOIN tblPersoneelEigenBedrijfseigendommenToewijzingen ON tblPersoneelEigenBedrijfseigendommen.ID = tblPersoneelEigenBedrijfseigendommenToewijzingen.EigendomID) WHERE tblPersoneelEigenBedrijfseigendommenToewijzingen.PersoonID=" & CInt(txtPersoonID.Text) & ""
            sSQL &= " AND tblPersoneelEigenBedrijfseigendommenToewijzingen.Uitleendatum Is Not NULL"

            sSQL &= " UNION SELECT tblPersoneelEigenWagenparkbeheer.ID, 1 AS VoertuigJN, tblPersoneelEigenWagenparkbeheerPeriodes.Begindatum, tblPersoneelEigenWagenparkbeheerPeriodes.Einddatum, Voertuigtype AS Soort, Merk + ' ' + Model AS Type, Kenteken as Nummer FROM tblPersoneelEigenWagenparkbeheer INNER JOIN tblPersoneelEigenWagenparkbeheerPeriodes ON tblPersoneelEigenWagenparkbeheer.ID = tblPersoneelEigenWagenparkbeheerPeriodes.VoertuigID WHERE tblPersoneelEigenWagenparkbeheerPeriodes.PersoonID=" & CInt(txtPersoonID.Text) & ""
            sSQL &= " AND tblPersoneelEigenWagenparkbeheerPeriodes.Begindatum Is Not NULL"
            Dim dt As New DataTable
            _database.GetData(sSQL, dt)

            ' The photo column is added only when rows exist. Each photo is then fetched with a
            ' separate query, from the vehicle or the property table chosen by VoertuigJN for that
            ' row.
            If dt.Rows.Count <> 0 Then
                'Foto's toevoegen uit de twee aparte tabellen
                Dim myColumn As DataColumn = New DataColumn("Foto")
                ' Type.GetType resolves the byte-array type, so the column can hold the binary
                ' image returned by GetValue.
                myColumn.DataType = System.Type.GetType("System.Byte[]")
                myColumn.AllowDBNull = True
                dt.Columns.Add(myColumn)

                For Each rij As DataRow In dt.Rows
                    Dim iID As Integer = CInt(rij("ID"))
                    If CBool(rij("VoertuigJN")) Then
                        rij("Foto") = _database.GetValue("Foto", "tblPersoneelEigenWagenparkbeheer", "ID=" & iID & "")
                    Else
                        rij("Foto") = _database.GetValue("Foto", "tblPersoneelEigenBedrijfseigendommen", "ID=" & iID & "")
                    End If
                Next
            End If

            ' Newest start date first, then by kind. "BeginDatum" matches the Begindatum alias
            ' because DataTable column lookup ignores case by default. An empty result still has
            ' its query columns, so the sort is valid.
            dt.DefaultView.Sort = "BeginDatum DESC, Soort"
            lvwBedrijfsmiddelen.DataContext = dt.DefaultView

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Loads the selected employee into the whole window. The order of steps matters: handlers are
    ''' detached, the record is bound, dependent loaders run against the bound controls, the rows
    ''' are marked unchanged, and only then are change handlers attached. The action buttons start
    ''' disabled because a freshly loaded card has no pending changes.
    ''' </summary>
    Private Sub VulPersoneelsKaart()
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        cmdOpslaan.IsEnabled = False
        cmdOpslaanEnSluiten.IsEnabled = False
        cmdHerstellen.IsEnabled = False
        cmdAnnuleren.IsEnabled = False

        Try
            ' Reads both identifiers from the row currently selected in the picker. PersoneelsID
            ' filters the record query, and PersoonID feeds the photo and the detail loaders.
            sPersoneelsID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbPersoneel), "PersoneelsID")
            Dim iPersoonID As Integer = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbPersoneel), "PersoonID"))

            pub_bBeheerder = App.IsBeheerder
            ' The employee ID can be edited only by a manager, and only on a card other than
            ' Admin.
            If Not (pub_bBeheerder And sPersoneelsID <> "Admin") Then
                txtPersoneelsId.IsHitTestVisible = False
            Else
                txtPersoneelsId.IsHitTestVisible = True
            End If
            ' Managers can always change the photo; other users can change it only on their own
            ' card.
            If Not pub_bBeheerder Then
                If Not App.PersoneelsID = sPersoneelsID Then
                    txtImageWijzigen.Visibility = Visibility.Hidden
                Else
                    txtImageWijzigen.Visibility = Visibility.Visible
                End If
            Else
                txtImageWijzigen.Visibility = Visibility.Visible
            End If

            'Foto:  tblAfdelingen, tblPersoneelEigen/HR, tblPersoneelGegevensPartner, tblPersoneelPensioenGegevens
            PMfoto.ShowPhoto(iPersoonID, "PersoonID", "tblPersoneelEigen", "foto", imgPersoneel)

            'Personeelgegevens
            Dim sSQL As String
            ' PlanUrenTotaal adds the seven daily planned hours. In SQL, a NULL in any day makes
            ' the whole total NULL. Doubling quotes in the ID keeps the string literal intact.
            sSQL = " SELECT * , (PlanMa + PlanDi + PlanWoe + PlanDo + PlanVrij + PlanZa + PlanZo) AS PlanUrenTotaal" &
                    " FROM tblPersoneelEigen" &
                    " WHERE PersoneelsID='" & Replace(sPersoneelsID, "'", "''") & "'"
            PMdtMedewerkerRecord = New DataTable
            _database.GetData(sSQL, PMdtMedewerkerRecord)

            ' Radio clicks and country selection handlers are detached so that filling the
            ' controls from the new record is not treated as user edits.
            RemoveClickEventFromAllRadioButtons()
            RemoveHandler cmbGeboorteland.SelectionChanged, AddressOf cmbGeboorteland_SelectionChanged
            RemoveHandler cmbNationaliteit.SelectionChanged, AddressOf cmbNationaliteit_SelectionChanged

            LayoutRoot.DataContext = PMdtMedewerkerRecord

            ' The following steps read values the binding just filled (gender, name parts,
            ' txtPersoonID, chkPartner), so they must stay after the DataContext assignment.
            SelecteerJuisteWaardenInRadioButtons()
            NaamConcatenatie()
            VulVerantwoordelijkhedenMedewerker()
            VulLijstToegewezenBedrijfsmiddelen()
            ConfigureerPartnerGegevens()

            '12.0.0 Aanpassing voor kinderen
            GetKindGegevens()

            ' These loaders fill the contract, training and function tables. Row_Changed is
            ' attached to those tables below, so they must be loaded first.
            GetContractGegevens(iPersoonID, False)
            GetOpleidingGegevens(iPersoonID, False)
            GetFunctieGegevens(iPersoonID)

            '14.6.0 Afdelingshoofd van ...
            GetAfdelingshoofdGegevensGeselecteerdeKaart(iPersoonID, sPersoneelsID)

            ' The ID and leave tabs are filled once per window, not again on every employee
            ' change.
            If Not pub_bTabIDEersteKeerGotFocus Then
                pub_bTabIDEersteKeerGotFocus = True
                tabIDGotFocus()
            End If

            If Not pub_bTabVerlofEersteKeerGotFocus Then
                pub_bTabVerlofEersteKeerGotFocus = True
                tabVerlofGotFocus()
            End If

            '10.6.0 Gebruikers met dossierrechten zien voorlopig ook de tab Dossier. Zij kunnen er niks in doen.
            If Not pub_bTabDossierEersteKeerGotFocus Then
                ' For the dossier tab, non-managers viewing another person's card get the tab
                ' disabled and are moved off it if it is selected (index 6). On their own card the
                ' tab is enabled only when App.IsEigenDossierAllowed, and new registrations stay
                ' disabled. The first-load flag is set only when the tab is actually loaded, so a
                ' later own card can still trigger that load.
                If Not pub_bBeheerder Then
                    '14.0.5
                    If Not App.PersoneelsID = txtPersoneelsId.Text Then
                        If tbCtrl.SelectedIndex = 6 Then : tbCtrl.SelectedIndex = 0 : End If
                        tabDossier.IsEnabled = False
                    Else
                        If App.IsEigenDossierAllowed Then
                            tabDossier.IsEnabled = True
                            'Wel toevoegen via helpdeskportaal
                            cmdNieuweRegistratie.IsEnabled = False
                            pub_bTabDossierEersteKeerGotFocus = True
                            tabDossierGotFocus()
                        End If
                    End If
                Else
                    pub_bTabDossierEersteKeerGotFocus = True
                    tabDossierGotFocus()
                End If
            ElseIf Not pub_bBeheerder Then
                If Not App.PersoneelsID = txtPersoneelsId.Text Then
                    If tbCtrl.SelectedIndex = 6 Then : tbCtrl.SelectedIndex = 0 : End If
                    tabDossier.IsEnabled = False
                Else
                    If App.IsEigenDossierAllowed Then
                        tabDossier.IsEnabled = True
                    End If
                End If
            End If

            ' Resets the change check so the new card starts out as not yet assessed.
            pub_bWijzigingsCheckBeoordeeld = False

            AddClickEventToAllRadioButtons()
            ' AcceptChanges marks the loaded rows Unchanged, so only later edits count as changes.
            ' The handlers are attached afterwards and only for managers, so edits by other users
            ' never raise Row_Changed.
            PMdtMedewerkerRecord.AcceptChanges()
            If pub_bBeheerder Then
                AddHandler cmbGeboorteland.SelectionChanged, AddressOf cmbGeboorteland_SelectionChanged
                AddHandler cmbNationaliteit.SelectionChanged, AddressOf cmbNationaliteit_SelectionChanged
                AddHandler PMdtMedewerkerRecord.RowChanged, AddressOf Row_Changed
                AddHandler PMdtContractgegevens.RowChanged, AddressOf Row_Changed
                AddHandler PMdtOpleidinggegevens.RowChanged, AddressOf Row_Changed
                AddHandler PMdtFunctiegegevens.RowChanged, AddressOf Row_Changed
                chkNationaliteitGeboorteland.IsEnabled = True
            End If

            ' Puts the loaded person's name in the window header.
            frmHeader.SubTitle = txtNaamPersoneel.Text

            ' Calls these mouse-leave handlers directly with Nothing arguments to apply their
            ' effects for the dates just loaded, so the handlers must not depend on sender or e.
            txtDatumOverlijden_MouseLeave(Nothing, Nothing)
            txtDatumOverlijdenPartner_MouseLeave(Nothing, Nothing)
            dpDatumScheiden_MouseLeave(Nothing, Nothing)
        Catch ex As Exception
            ' Any failure during loading is reported, and the remaining steps are skipped,
            ' including reattaching the change handlers.
            PMmisc.msgBoxInfo(ex.Message, Windows.MessageBoxButton.OK, Me)
        End Try

        ' This is placed after the Try, so the cursor is reset even when loading fails and the
        ' error is reported.
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Lists the departments this person heads, for example "Let op: X is hoofd van afdeling A en
    ''' B". The text is cleared first, so a card with no such departments shows nothing.
    ''' </summary>
    Private Sub GetAfdelingshoofdGegevensGeselecteerdeKaart(iPersoonID As Integer, sPersoneelsID As String)
        txtInfoAfdelingshoofd.Text = ""
        Dim strSQL As String = "SELECT Afdeling AS Naam, AfdelingID FROM tblAfdelingen WHERE Afdelingshoofd=" & iPersoonID & " ORDER BY Naam"
        Dim dt As New DataTable
        _database.GetData(strSQL, dt)
        Dim sString As String
        If dt.Rows.Count <> 0 Then
            sString = "Let op: " & sPersoneelsID & " is hoofd van afdeling "
            For Each row As DataRow In dt.Rows
                sString &= row.Item("Naam").ToString & " en "
            Next
            Dim iLength As Integer = sString.Length
            ' Remove(length - 3) drops "en " from the trailing " en ". With one department "A",
            ' "...afdeling A en " becomes "...afdeling A " and keeps a trailing space.
            sString = sString.Remove(iLength - 3)
            txtInfoAfdelingshoofd.Text = sString
        End If

    End Sub

    ''' <summary>
    ''' Copies values from the loaded record row into module fields and radio buttons. Gender values
    ''' NULL, 0 or 1 select man and any other value selects woman, so 2 gives woman. For the
    ''' partner, 0 selects man and anything else woman. A NULL GeslachtPartner makes CInt throw, and
    ''' the caller's Try then reports it.
    ''' </summary>
    Private Sub SelecteerJuisteWaardenInRadioButtons()
        For Each row As DataRow In PMdtMedewerkerRecord.Rows
            'Waarden van de Harddisks op zijn Locaties
            pub_sPadPDFpaspoort = row("PadPDFpaspoort").ToString
            ' Keeps the passport and ID-document PDF paths in module fields for use outside the
            ' bound form.
            pub_sPadPDFidentiteitsBewijs = row("PadPDFidentiteitsbewijs").ToString
            If row.Item("Man/vrouw") Is DBNull.Value Then
                Me.chkMan.IsChecked = True
            ElseIf CInt(row.Item("Man/vrouw")) = 0 OrElse CInt(row.Item("Man/vrouw")) = 1 Then
                Me.chkMan.IsChecked = True
            Else
                Me.chkVrouw.IsChecked = True
            End If
            If CInt(row.Item("GeslachtPartner")) = 0 Then
                Me.chkManPartner.IsChecked = True
            Else
                Me.chkVrouwPartner.IsChecked = True
            End If

        Next
    End Sub

#End Region

End Class
