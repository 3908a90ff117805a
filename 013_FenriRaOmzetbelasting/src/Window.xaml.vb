' Lists the tax returns (aangiftes) of one relation and year from tblOmzetbelasting and lets the
' user add regular or supplementary returns, delete them, or mark them as SBR created or not
' created. VulAangifteLijst reloads PMdtAangiftes, fills each row's display columns through
' ZetDataRowOmschrijvingenAangiftes and binds the result to viewAangiftes; every action that
' changes the table reloads through it afterwards. Adding goes through a popup:
' mnuAangifteToevoegen_Click preselects a period radio button, VulComboTijdvak fills and
' preselects the tijdvak combo, the combo selection shows begin and end dates, and
' cmdPopupNieuwBevestigen_Click creates the records through AanmakenAangifte. The handlers share
' iActieveAangifte, iActieveCategorie and bVerzonden, and the add, supplement and mark-sent
' actions stop when CheckOpslaan returns False.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Data
Imports System.Windows.Input
Imports System.Windows.Media
Imports System.Windows.Media.Imaging

Partial Public Class VatReturnWindow
    Inherits Window

    ''' <summary>
    ''' Database object used for every read and write in this window; after a delete its ErrorCount
    ''' is checked instead of relying on an exception.
    ''' </summary>
    Private PMdb As BRANODEX.DataBase

	''' <summary>
	''' Stored as PersoonID when a return is marked as SBR created; the list query joins it to
	''' tblPersoneelEigen to show the name.
	''' </summary>
	Private pub_iPersoonID As Long

	''' <summary>
	''' Replaced by a new table on each VulAangifteLijst call; the query adds empty placeholder
	''' columns that ZetDataRowOmschrijvingenAangiftes fills per row.
	''' </summary>
	Private PMdtAangiftes As DataTable
	''' <summary>
	''' The ListView shows this view; its Source is set to PMdtAangiftes on every reload.
	''' </summary>
	Private viewAangiftes As CollectionViewSource


    Friend WithEvents lvwAangiftes As ListView
    Friend WithEvents gvAangiftes As GridView
    Friend WithEvents chkAangifteCategorie As RadioButton
    Friend WithEvents chkAangifteTijdvak As RadioButton

	Private Sub lvwAangiftes_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)

		' The menu items are taken by position (1, 3 and 4), so reordering the items in the
		' resource changes which item each variable controls.
		Dim cm As ContextMenu = CType(FindResource("lvwAangiftesContextMenu"), ContextMenu)
        Dim mnuToevoegen As MenuItem = CType(cm.Items(1), MenuItem)
        Dim mnuVerwijderen As MenuItem = CType(cm.Items(3), MenuItem)
        Dim mnuVerzonden As MenuItem = CType(cm.Items(4), MenuItem)

        Dim sItem As String
        sItem = "aangifte"
        ' The item label only depends on the category when the list has rows; an empty list always
        ' says "aangifte".
        If lvwAangiftes.Items.Count <> 0 Then
            If iActieveCategorie = ECategorie.Suppletie Then
                sItem = "suppletie aangifte"
            ElseIf iActieveCategorie = ECategorie.Grootboek Then
                sItem = "grootboekregel"
            End If
        End If

        Dim sHeaderVerwijderen As String = "Geselecteerde " & sItem & " verwijderen"
        Dim sIconVerwijderen As String = "pack://application:,,,/PM.Images;component/Dark\Delete16.png"

        Dim bEnabled As Boolean = False
        Dim bEnabledConform As Boolean = False
        ' Empty list disables everything; otherwise a selected row with a readable ID enables add,
        ' delete and mark, except in the Grootboek category.
        If lvwAangiftes.Items.Count = 0 Then
            bEnabled = False
        ElseIf lvwAangiftes.Items.Count = 1 And iActieveCategorie = ECategorie.Grootboek Then
            bEnabledConform = True
        Else
            Dim sID As String = ""
            ' Reading the ID throws when no row is selected; sID then stays empty and all three
            ' items remain disabled.
            Try
                sID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwAangiftes), "ID").ToString
            Catch ex As Exception
            End Try
            If sID <> "" Then
                If iActieveCategorie <> ECategorie.Grootboek Then
                    bEnabled = True
                End If
                ' When the active return is already sent, the delete item becomes the unmark
                ' action, matching the bVerzonden branch in mnuAangifteVerwijderen_Click.
                If bVerzonden Then
                    sHeaderVerwijderen = "Geselecteerde " & sItem & " markeren als 'SBR niet aangemaakt'"
                    sIconVerwijderen = "pack://application:,,,/PM.Images;component/Dark\Incomplete16.png"
                End If
            End If
        End If

        mnuToevoegen.IsEnabled = bEnabled
        mnuVerwijderen.IsEnabled = bEnabled
        mnuVerzonden.IsEnabled = bEnabled

        mnuVerwijderen.Header = sHeaderVerwijderen

        Dim sHeaderVerzonden As String = "Geselecteerde " & sItem & " markeren als 'SBR aangemaakt'"
        mnuVerzonden.Header = sHeaderVerzonden
        ' Marking as sent is offered only for non-Grootboek categories whose active return is not
        ' yet sent.
        If iActieveCategorie <> ECategorie.Grootboek And bVerzonden = False Then
            mnuVerzonden.Visibility = Visibility.Visible
        Else
            mnuVerzonden.Visibility = Visibility.Collapsed
        End If

        ' Applied after the general enabling so the single-row Grootboek case overrides bEnabled =
        ' False for delete only.
        If bEnabledConform Then
            mnuVerwijderen.IsEnabled = True
        End If


        ' If the icon cannot be loaded, the error is ignored and the item keeps its current icon.
        Try
			Dim srcIcon As ImageSource = New BitmapImage(New Uri(sIconVerwijderen, UriKind.RelativeOrAbsolute))
			CType(mnuVerwijderen.Icon, Image).Source = srcIcon
		Catch ex As Exception
		End Try

	End Sub

	Private Sub mnuAangifteToevoegen_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)

		If CheckOpslaan() = False Then Exit Sub

		Dim iAangiftePeriode As Integer = PMspecials.Aangifteperiode.Kwartaal
		Try
			' Takes the period of the most recent regular return (highest ID, Categorie=0) for
			' this year and relation; when no row exists the exception is swallowed and Kwartaal
			' remains.
			Dim sSQLselect As String = "SELECT Aangifteperiode FROM tblOmzetbelasting AS a WHERE a.ID=(SELECT MAX(ID) FROM tblOmzetbelasting AS b WHERE b.Jaar=" & iAangifteJaar & " AND b.RelatieID=" & pub_iRelatieID & " AND b.Categorie=0)"
			iAangiftePeriode = PMdb.GetRecord(sSQLselect)("Aangifteperiode")
		Catch ex As Exception
		End Try

		Dim chk As RadioButton = chkPopupNieuwKwartaal
		If iAangiftePeriode = PMspecials.Aangifteperiode.Maand Then chk = chkPopupNieuwMaand
		If iAangiftePeriode = PMspecials.Aangifteperiode.Kwartaal Then chk = chkPopupNieuwKwartaal
		If iAangiftePeriode = PMspecials.Aangifteperiode.Jaar Then chk = chkPopupNieuwJaar
		If iAangiftePeriode = PMspecials.Aangifteperiode.Boekjaarkwartaal Then chk = chkPopupNieuwBoekjaarKwartaal

		' Unchecking first makes sure the Checked event is raised again even when the button was
		' already checked, so handlers bound to it run for this popup opening.
		If chk.IsChecked = True Then chk.IsChecked = False
		chk.IsChecked = True
		chkPopupNieuwAllePeriodes.IsChecked = False
		chkPopupNieuwSuppletie.IsChecked = False

		PopupNieuw.Placement = Primitives.PlacementMode.Center
		PopupNieuw.IsOpen = True
		' StaysOpen False lets a click outside the popup close it without creating anything.
		PopupNieuw.StaysOpen = False

	End Sub

	Private Sub mnuAangifteSuppletie_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)

		If CheckOpslaan() = False Then Exit Sub

		Try
			' The supplement reuses the tijdvak and period of the selected row; with no selection
			' oDataRow access throws and the whole action is silently skipped.
			Dim iSuppletie As Integer = 1
            Dim oDataRow As DataRow = PMmisc.GetSelectedDataRowFromListView(lvwAangiftes)
            Dim iTijdvak As Integer = oDataRow("Tijdvak")
            Dim iAangiftePeriode As Integer = oDataRow("Aangifteperiode")
			Dim iID As Long = AanmakenAangifte(iSuppletie, iTijdvak, iAangiftePeriode, True)
			If iID <> 0 Then

				' Reloading with False clears iActieveAangifte; the new record is then selected by
				' its returned ID.
				VulAangifteLijst(False)
				If lvwAangiftes.Items.Count > 0 Then

					Try
						PMmisc.SelectDataRowInListView(lvwAangiftes, "ID", iID)
						lvwAangiftes.ScrollIntoView(lvwAangiftes.Items(lvwAangiftes.SelectedIndex))
					Catch ex As Exception
					End Try

				End If
			End If

        Catch ex As Exception
		End Try

    End Sub

    Private Sub mnuAangifteVerwijderen_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)

        ' A sent return is never deleted here; the action only resets its Verzonden flag.
        If bVerzonden Then
            Dim sMsg As String = "U staat op het punt de geselecteerde " & IIf(IsSuppletieSbr, "suppletie ", "") & "aangifte als 'SBR niet aangemaakt' aan te merken!" & Environment.NewLine & Environment.NewLine &
                "Mogelijk is de eerder aangemaakte SBR aanlevering nog niet in orde. Controleer dit goed om een dubbele aangifte te voorkomen!" & Environment.NewLine & Environment.NewLine & "Weet u zeker dat u door wilt gaan?"
            If PMmisc.msgBoxInfo(sMsg, MessageBoxButton.YesNo, Me) = System.Windows.Forms.DialogResult.No Then Exit Sub

            Dim htValues As New Hashtable
            Dim htConditions As New Hashtable
            htConditions.Add("ID", iActieveAangifte)
            htValues.Add("Verzonden", False)
            PMdb.UpdateRecords("tblOmzetbelasting", htValues, htConditions)

            ' True keeps the same return selected after the reload.
            VulAangifteLijst(True)

            bVerzonden = False
            ZichtbaarheidAangifteVerzenden()

        Else
            Dim sItem As String = "aangifte"
            If iActieveCategorie = ECategorie.Suppletie Then
                sItem = "suppletie aangifte"
            ElseIf iActieveCategorie = ECategorie.Grootboek Then
                sItem = "grootboekregel"
            End If
            Dim sMsg As String = "U staat op het punt de geselecteerde " & sItem & " te verwijderen. Hiermee worden alle gegevens met betrekking tot deze " & sItem & " definitief uit de database verwijderd!" & Environment.NewLine & Environment.NewLine & "U kunt deze handeling achteraf niet meer ongedaan maken." & Environment.NewLine & Environment.NewLine & "Weet u zeker dat u door wilt gaan?"
            ' Any answer other than No, including a closed dialog, proceeds with the delete.
            If PMmisc.msgBoxInfo(sMsg, MessageBoxButton.YesNo, Me) <> System.Windows.Forms.DialogResult.No Then
                Mouse.OverrideCursor = Cursors.Wait
                Try
                    Dim htConditions As New Hashtable
                    htConditions.Add("ID", iActieveAangifte)
                    PMdb.DeleteRecords("tblOmzetbelasting", htConditions)
                    ' DeleteRecords reports a database failure in ErrorCount instead of throwing.
                    If PMdb.ErrorCount > 0 Then
                        Mouse.OverrideCursor = Nothing
                        PMmisc.msgBoxInfo("De geselecteerde " & sItem & " kon niet worden verwijderd." & Environment.NewLine & Environment.NewLine & PMdb.GetErrorMessages(False), MessageBoxButton.OK, Me)
                    End If

                    ' The list is reloaded even when the delete reported an error, and the
                    ' selection is cleared.
                    VulAangifteLijst(False)
                    ZichtbaarheidAangifteVerzenden()
                Catch ex As Exception
                    Mouse.OverrideCursor = Nothing
                    PMmisc.msgBoxInfo("De geselecteerde " & sItem & " kon niet worden verwijderd." & Environment.NewLine & Environment.NewLine & ex.Message, MessageBoxButton.OK, Me)
                End Try
                ' Resets the cursor on every path, including after the error message paths above.
                Mouse.OverrideCursor = Nothing
            End If
        End If

    End Sub

    Private Sub mnuAangifteVerzonden_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)

        If CheckOpslaan() = False Then Exit Sub

		Dim sMsg As String = "U staat op het punt de geselecteerde " + IIf(IsSuppletieSbr, "suppletie ", "") + "aangifte uit administratief oogpunt als 'SBR aangemaakt' aan te merken!"
        ' The extra notes only appear for supplementary returns; the SBR note only when
        ' IsSuppletieSbr is False.
        If iActieveCategorie = ECategorie.Suppletie Then
            If IsSuppletieSbr = False Then
                sMsg &= Environment.NewLine & Environment.NewLine & "Deze suppletie aangifte is niet via SBR verzonden. Verzenden van suppletie aangiftes via de module SBR Omzetbelasting is pas mogelijk vanaf aangiftejaar 2015." &
                    Environment.NewLine & Environment.NewLine & "Verschillen van meer dan 1000 euro in aangegeven omzetbelasting dient u verplicht te melden via een speciaal suppletieformulier."
            End If
            sMsg &= Environment.NewLine & Environment.NewLine & "Verschillen tot 1000 euro kunt u verwerken in de eerstvolgende aangifte. In dit laatste geval is een suppletie aangifte dus niet nodig."
        End If
        sMsg &= Environment.NewLine & Environment.NewLine & "Weet u zeker dat u door wilt gaan?"

        If PMmisc.msgBoxInfo(sMsg, MessageBoxButton.YesNo, Me) = System.Windows.Forms.DialogResult.No Then Exit Sub

        Dim htValues As New Hashtable
        Dim htConditions As New Hashtable
        htConditions.Add("ID", iActieveAangifte)
        htValues.Add("Verzonden", True)
        ' Records who marked the return and when; the list query shows this name and date only
        ' while Verzonden is set.
        htValues.Add("PersoonID", pub_iPersoonID)
        htValues.Add("DatumVerzonden", Now)
        PMdb.UpdateRecords("tblOmzetbelasting", htValues, htConditions)

        VulAangifteLijst(True)

        ' Set after the reload so ZichtbaarheidAangifteVerzenden sees the new state.
        bVerzonden = True
        ZichtbaarheidAangifteVerzenden()

    End Sub

    Private Function VulAangifteLijst(bHuidigeAangifteTonen As Boolean) As Boolean

        ' Callers pass False after creating or deleting so no stale active ID remains.
        If bHuidigeAangifteTonen = False Then
            iActieveAangifte = 0
        End If

        Dim sGroupItem As String = ""
		Dim sVariabelItem As String = ""
		' If neither radio button is checked both names stay empty, and the GroupItem and
		' VariabelItem cells are left as the query's empty strings.
		If chkAangifteCategorie.IsChecked = True Then
			sGroupItem = "Categorie"
			sVariabelItem = "Tijdvak"
		ElseIf chkAangifteTijdvak.IsChecked = True Then
			sGroupItem = "Tijdvak"
			sVariabelItem = "Categorie"
		End If

		' GroupItem, VariabelItem, AangifteperiodeOmschrijving, Begindatum and Einddatum are empty
		' placeholders filled per row afterwards. Verzenddatum uses CONVERT style 105 (dd-mm-yyyy)
		' and is NULL while unsent; Naam is '-' when unsent or without PersoonID.
		Dim sSQLselect As String = " SELECT '' AS GroupItem, '' AS VariabelItem, '' AS LeegVeld, tblOmzetbelasting.ID, tblOmzetbelasting.RelatieID, tblOmzetbelasting.Jaar, tblOmzetbelasting.Tijdvak, tblOmzetbelasting.Aangifteperiode, '' AS AangifteperiodeOmschrijving, tblOmzetbelasting.Categorie, tblOmzetbelasting.Verzonden, (CASE WHEN tblOmzetbelasting.Verzonden=0 THEN NULL ELSE CONVERT(char(10), tblOmzetbelasting.DatumVerzonden, 105) END) AS Verzenddatum, (CASE WHEN tblOmzetbelasting.Verzonden=0 THEN '-' ELSE (CASE WHEN tblOmzetbelasting.PersoonID IS NULL THEN '-' ELSE tblPersoneelEigen.NaamPersoneel END) END) As Naam, '' AS Begindatum, '' AS Einddatum"
		Dim sSQLfrom As String = " FROM tblOmzetbelasting LEFT JOIN tblPersoneelEigen ON tblOmzetbelasting.PersoonID = tblPersoneelEigen.PersoonID"
		Dim sSQLwhere As String = " WHERE Jaar=" & iAangifteJaar & " AND RelatieID=" & pub_iRelatieID & ""
        Dim sSQLorderby As String = " ORDER BY tblOmzetbelasting.Aangifteperiode ASC, tblOmzetbelasting.Categorie ASC, tblOmzetbelasting.Tijdvak ASC"

        Dim sSQL As String = sSQLselect & sSQLfrom & sSQLwhere & sSQLorderby

        PMdtAangiftes = New DataTable
        PMdb.GetData(sSQL, PMdtAangiftes)

        ' Select("") returns every row of the table.
        For Each oDataRow As DataRow In PMdtAangiftes.Select("")
            ZetDataRowOmschrijvingenAangiftes(oDataRow, sGroupItem, sVariabelItem)
        Next

		' Headers are renamed from the previously used names. Example: switching from Categorie to
		' Tijdvak grouping, the "Categorie" column becomes "Tijdvak" and the "Tijdvak" column
		' becomes "Categorie"; ElseIf ensures each column is renamed only once so the swap works.
		For Each oGridViewColumn As GridViewColumn In gvAangiftes.Columns

			Dim sID As String = oGridViewColumn.Header.ToString

			If sID = sGroupItemOud Then
				oGridViewColumn.Header = sGroupItem
			ElseIf sID = sVariabelItemOud Then
				oGridViewColumn.Header = sVariabelItem
			End If

		Next
		sGroupItemOud = sGroupItem
		sVariabelItemOud = sVariabelItem

		' Detached while rebinding and reselecting so these programmatic selection changes do not
		' run the selection handler.
		RemoveHandler lvwAangiftes.SelectionChanged, AddressOf lvwAangiftes_SelectionChanged
        viewAangiftes.Source = PMdtAangiftes
        If bHuidigeAangifteTonen = False Then
            lvwAangiftes.SelectedIndex = -1
        Else

            Try
                PMmisc.SelectDataRowInListView(lvwAangiftes, "ID", iActieveAangifte)
                lvwAangiftes.ScrollIntoView(lvwAangiftes.Items(lvwAangiftes.SelectedIndex))
            Catch ex As Exception
            End Try
        End If

		AddHandler lvwAangiftes.SelectionChanged, AddressOf lvwAangiftes_SelectionChanged

		' Always returns True; failures in the reselection are swallowed.
		Return True

    End Function

	Private Sub ZetDataRowOmschrijvingenAangiftes(dRow As DataRow, sGroupItem As String, sVariabelItem As String)

		Dim iTijdvak As Integer = dRow("Tijdvak")
		Dim iAangiftePeriode As Integer = dRow("Aangifteperiode")
		Dim iCategorie As Integer = dRow("Categorie")

		Dim dBegin, dEind As Object
		dBegin = Nothing
		dEind = Nothing
		' Begin and end dates of the period come from HaalBeginEnEinddatumTijdvak; a value left as
		' Nothing becomes DBNull below.
		PMfuncties.HaalBeginEnEinddatumTijdvak(iAangifteJaar, iAangiftePeriode, iTijdvak, dBegin, dEind)
		Dim sTijdvak As String = HaalTijdvakOmschrijving(iAangiftePeriode, iTijdvak)
		Dim sCategorie As String = "Aangifte"
		If iCategorie = ECategorie.Suppletie Then
			sCategorie = "Suppletie aangifte"
		ElseIf iCategorie = ECategorie.Grootboek Then
			sCategorie = "Grootboek gegevens"
			' Grootboek rows always start on 1 January of the return year, whatever the helper
			' returned.
			dBegin = New DateTime(iAangifteJaar, 1, 1)
		End If
		' Same grouping choice as in VulAangifteLijst, so group and variable columns swap
		' consistently.
		If chkAangifteCategorie.IsChecked Then
			dRow("GroupItem") = sCategorie
			dRow("VariabelItem") = sTijdvak
		ElseIf chkAangifteTijdvak.IsChecked Then
			dRow("GroupItem") = sTijdvak
			dRow("VariabelItem") = sCategorie
		End If

		dRow("AangifteperiodeOmschrijving") = HaalAangifteperiodeOmschrijving(iAangiftePeriode)
		If dBegin Is Nothing Then
			dRow("Begindatum") = DBNull.Value
		Else
			dRow("Begindatum") = dBegin
		End If
		If dEind Is Nothing Then
			dRow("Einddatum") = DBNull.Value
		Else
			dRow("Einddatum") = dEind
		End If

	End Sub

	''' <summary>
	''' Tijdvak is 1-based in a semicolon list for the period. Example: Kwartaal with tijdvak 3
	''' returns the third entry of sWaardenKwartaal; Jaar has a single entry, the year itself.
	''' Tijdvak 0 or past the list end gives an empty string.
	''' </summary>
	Private Function HaalTijdvakOmschrijving(iAangiftePeriode As Integer, iTijdvak As Integer) As String

		Dim sResult As String = ""
		Dim sWaarden As String = ""

		If iAangiftePeriode = PMspecials.Aangifteperiode.Maand Then
			sWaarden = sWaardenMaand
		ElseIf iAangiftePeriode = PMspecials.Aangifteperiode.Kwartaal Then
			sWaarden = sWaardenKwartaal
		ElseIf iAangiftePeriode = PMspecials.Aangifteperiode.Jaar Then
			sWaarden = iAangifteJaar.ToString
		ElseIf iAangiftePeriode = PMspecials.Aangifteperiode.Boekjaarkwartaal Then
			sWaarden = sWaardenBoekjaarkwartaal
		End If

		Dim sSplit As String() = sWaarden.Split(";")
		Try
			sResult = sSplit(iTijdvak - 1).ToString
			If iAangiftePeriode = PMspecials.Aangifteperiode.Boekjaarkwartaal Then
				sResult &= " (boekjaarkwartaal)"
			End If
		Catch ex As Exception
			sResult = ""
		End Try

		Return sResult

	End Function

	Private Function HaalAangifteperiodeOmschrijving(iAangiftePeriode As Integer) As String

		' Any value not matching the three checks below, including unknown periods, is shown as
		' "Maand".
		Dim sResult As String = "Maand"
		If iAangiftePeriode = PMspecials.Aangifteperiode.Kwartaal Then
			sResult = "Kwartaal"
		ElseIf iAangiftePeriode = PMspecials.Aangifteperiode.Jaar Then
			sResult = "Jaar"
		ElseIf iAangiftePeriode = PMspecials.Aangifteperiode.Boekjaarkwartaal Then
			sResult = "Boekjaarkwartaal"
		End If

		Return sResult

	End Function

	Private Sub chkAangifteCategorie_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)
		Dim bHuidigeAangifte As Boolean = True
		' Keeps the selection only when a return is active; otherwise the list is shown without
		' selection.
		If iActieveAangifte = 0 Then bHuidigeAangifte = False
		VulAangifteLijst(bHuidigeAangifte)
	End Sub

	Private Sub chkAangifteMaand_Checked(sender As Object, e As System.Windows.RoutedEventArgs)
		VulComboTijdvak()
	End Sub

	Private Sub VulComboTijdvak()

		' With no period button checked, the period stays 0 and the combo gets a single empty
		' entry.
		cmbPopupNieuwTijdvak.Items.Clear()

		Dim sWaarden As String = ""
		Dim iAangiftePeriode As Integer = 0
		If chkPopupNieuwMaand.IsChecked = True Then
			sWaarden = sWaardenMaand
			iAangiftePeriode = PMspecials.Aangifteperiode.Maand
		ElseIf chkPopupNieuwKwartaal.IsChecked = True Then
			sWaarden = sWaardenKwartaal
			iAangiftePeriode = PMspecials.Aangifteperiode.Kwartaal
		ElseIf chkPopupNieuwJaar.IsChecked = True Then
			sWaarden = iAangifteJaar.ToString
			iAangiftePeriode = PMspecials.Aangifteperiode.Jaar
		ElseIf chkPopupNieuwBoekjaarKwartaal.IsChecked = True Then
			sWaarden = sWaardenBoekjaarkwartaal
			iAangiftePeriode = PMspecials.Aangifteperiode.Boekjaarkwartaal
		End If

		Dim sSplit As String() = sWaarden.Split(";")
		For i As Integer = 0 To sSplit.Length - 1
			Dim item As New ComboBoxItem
			item.Content = sSplit(i).ToString
			cmbPopupNieuwTijdvak.Items.Add(item)
		Next

		Dim iTijdvak As Integer = 0
		Try
			' Finds the tijdvak of the most recent regular return for the chosen period, used to
			' propose the next one.
			Dim sSQLselect As String = "SELECT Tijdvak FROM tblOmzetbelasting AS a WHERE a.ID=(SELECT MAX(ID) FROM tblOmzetbelasting AS b WHERE b.Jaar=" & iAangifteJaar & " AND b.RelatieID=" & pub_iRelatieID & " AND b.Categorie=0 AND b.Aangifteperiode=" & iAangiftePeriode & ")"
			iTijdvak = PMdb.GetRecord(sSQLselect)("Tijdvak")
		Catch ex As Exception
		End Try

		If iTijdvak <> 0 Then
			Try
				' Tijdvak is 1-based and the index 0-based, so index iTijdvak is the period after
				' the last one. Example: last return in Q2 (tijdvak 2) selects index 2, Q3.
				cmbPopupNieuwTijdvak.SelectedIndex = iTijdvak + 1 - 1
			Catch ex As Exception
			End Try
		End If

		' Fallback from today's date when nothing was selected, for example when no earlier return
		' exists.
		If cmbPopupNieuwTijdvak.SelectedIndex = -1 Then
			Dim iTijdvakHuidig As Integer = -1
			Dim iMaand As Integer = Today.Month
			If chkPopupNieuwMaand.IsChecked = True Then
				' For a past year the last period is chosen: index 11 for months, 3 for quarters,
				' 7 for boekjaarkwartalen.
				If Today.Year > iAangifteJaar Then
					iTijdvakHuidig = 11
				Else
					' Selects the previous month: in March (3) index 1, which is February; in
					' January the index is -1 and nothing is selected.
					iTijdvakHuidig = iMaand - 2
				End If
			ElseIf chkPopupNieuwKwartaal.IsChecked = True Then
				If Today.Year > iAangifteJaar Then
					iTijdvakHuidig = 3
				Else
					' Months 1–6 give Q1, 7–9 Q2 and 10–12 Q3. Example: August gives index 1, Q2.
					If iMaand < 7 Then
						iTijdvakHuidig = 0
					ElseIf iMaand < 10 Then
						iTijdvakHuidig = 1
					Else
						iTijdvakHuidig = 2
					End If
				End If
			ElseIf chkPopupNieuwJaar.IsChecked = True Then
				iTijdvakHuidig = 0
			ElseIf chkPopupNieuwBoekjaarKwartaal.IsChecked = True Then
				If Today.Year > iAangifteJaar Then
					iTijdvakHuidig = 7
				Else
					' Maps the current month to one of eight indices (0–7) of the boekjaarkwartaal
					' list.
					Select Case iMaand
						Case 1, 2
							iTijdvakHuidig = 0
						Case 3, 4
							iTijdvakHuidig = 1
						Case 5
							iTijdvakHuidig = 2
						Case 6, 7
							iTijdvakHuidig = 3
						Case 8
							iTijdvakHuidig = 4
						Case 9, 10
							iTijdvakHuidig = 5
						Case 11
							iTijdvakHuidig = 6
						Case 12
							iTijdvakHuidig = 7
					End Select
				End If
			End If
			Try
				cmbPopupNieuwTijdvak.SelectedIndex = iTijdvakHuidig
			Catch ex As Exception
			End Try
		End If

	End Sub

	Private Sub cmbAangifteTijdvak_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs)

		Dim iTijdvak As Integer = -1
		Try
			If CType(cmbPopupNieuwTijdvak.SelectedItem, ComboBoxItem) IsNot Nothing Then
				' Converts the 0-based combo index to the 1-based tijdvak expected by
				' HaalBeginEnEinddatumTijdvak.
				iTijdvak = cmbPopupNieuwTijdvak.SelectedIndex + 1
			Else
				iTijdvak = -1
			End If
		Catch ex As Exception
			iTijdvak = -1
		End Try
		Dim dBegin, dEind As Object
		dBegin = Nothing
		dEind = Nothing
		If iTijdvak <> -1 Then
			Dim iAangiftePeriode As Integer = 0
			If chkPopupNieuwMaand.IsChecked = True Then
				iAangiftePeriode = PMspecials.Aangifteperiode.Maand
			ElseIf chkPopupNieuwKwartaal.IsChecked = True Then
				iAangiftePeriode = PMspecials.Aangifteperiode.Kwartaal
			ElseIf chkPopupNieuwJaar.IsChecked = True Then
				iAangiftePeriode = PMspecials.Aangifteperiode.Jaar
			ElseIf chkPopupNieuwBoekjaarKwartaal.IsChecked = True Then
				iAangiftePeriode = PMspecials.Aangifteperiode.Boekjaarkwartaal
			End If

			PMfuncties.HaalBeginEnEinddatumTijdvak(iAangifteJaar, iAangiftePeriode, iTijdvak, dBegin, dEind)
		End If
		' With no selection both date pickers are cleared, because dBegin and dEind stay Nothing.
		CType(txtPopupNieuwBegindatum, DatePicker).SelectedDate = dBegin
		CType(txtPopupNieuwEinddatum, DatePicker).SelectedDate = dEind

	End Sub

	Private Sub cmdPopupNieuwBevestigen_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)

		Mouse.OverrideCursor = Cursors.Wait

		Dim iTijdvak As Integer = -1
		' Without a selected tijdvak the popup just closes and nothing is created.
		If CType(cmbPopupNieuwTijdvak.SelectedItem, ComboBoxItem) Is Nothing Then
			PopupNieuw.IsOpen = False
			Mouse.OverrideCursor = Nothing
			Exit Sub
		End If

		Dim iSuppletie As Integer = 0
		If chkPopupNieuwSuppletie.IsChecked Then
			iSuppletie = 1
		End If

		Dim iAangiftePeriode As Integer = 0
		If chkPopupNieuwMaand.IsChecked = True Then
			iAangiftePeriode = PMspecials.Aangifteperiode.Maand
		ElseIf chkPopupNieuwKwartaal.IsChecked = True Then
			iAangiftePeriode = PMspecials.Aangifteperiode.Kwartaal
		ElseIf chkPopupNieuwJaar.IsChecked = True Then
			iAangiftePeriode = PMspecials.Aangifteperiode.Jaar
		ElseIf chkPopupNieuwBoekjaarKwartaal.IsChecked = True Then
			iAangiftePeriode = PMspecials.Aangifteperiode.Boekjaarkwartaal
		End If

		Dim iID As Long = 0
		If chkPopupNieuwAllePeriodes.IsChecked = True Then

			' Creates one return for every combo entry, tijdvak 1 to Count; iID ends up holding
			' the ID of the last one.
			For i As Integer = 0 To cmbPopupNieuwTijdvak.Items.Count - 1
				iTijdvak = i + 1
				iID = AanmakenAangifte(iSuppletie, iTijdvak, iAangiftePeriode, False)
			Next

		Else

			iTijdvak = cmbPopupNieuwTijdvak.SelectedIndex + 1
			iID = AanmakenAangifte(iSuppletie, iTijdvak, iAangiftePeriode, False)

		End If

		' Runs on every confirmed creation with fixed arguments; its result is discarded, so iID
		' still refers to the return created above.
		AanmakenAangifte(2, 1, 2, False)

		' Reloading with False clears iActieveAangifte before the newly created return is selected
		' by ID.
		VulAangifteLijst(False)
		If lvwAangiftes.Items.Count > 0 Then
			Try
				PMmisc.SelectDataRowInListView(lvwAangiftes, "ID", iID)
				lvwAangiftes.ScrollIntoView(lvwAangiftes.Items(lvwAangiftes.SelectedIndex))
			Catch ex As Exception
			End Try
		End If

		PopupNieuw.IsOpen = False
		Mouse.OverrideCursor = Nothing

	End Sub

    Private Sub cmdToonJaarOverzicht_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)
		ToonOverzichtJaaroverzicht()
	End Sub

End Class
