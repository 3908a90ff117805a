' Code-behind for a progress window that keeps a free-text note (the Commentaar column of
' tblProgress) per progress row and fills the filter combos for year, work code category, client,
' executor and activity from the database through PMdb. The note handlers take the row ID from
' txtID, write through UpdateRecords, and then set the txtAantekening/imgAantekening indicator to
' match. The year combo's default comes from the PM-Record/Voortgang/StandaardJaar setting, which
' the option-button handler writes. The client query is built from the selected year, the category
' and the sort and filter checkboxes. Each combo refill remembers the current selection, rebinds,
' and falls back to the first item when that value is gone.
Imports MessageBox = PM.MessageBoxDark
Imports System.Windows
Imports System.Windows.Controls.Primitives
Imports System.ComponentModel
Imports BRANODEX.Configuration
Imports BRANODEX.Controls

Partial Public Class ProgressWindow2
    Inherits System.Windows.Window
    Implements System.ComponentModel.INotifyPropertyChanged

#Region "Controls"

#End Region

#Region "Instances"

    ''' <summary>
    ''' Database access shared by every query and update below; after each UpdateRecords the
    ''' handlers check ErrorCount and show GetErrorText(1).
    ''' </summary>
    Private ReadOnly PMdb As BRANODEX.DataBase

#End Region

#Region "Public fields"

#End Region

#Region "Code for Tab 4"

#Region "Aantekening"

#Region "Sub(s)"

    ''' <summary>
    ''' Clears the stored note of the row whose ID is in txtID by writing an empty Commentaar, then
    ''' hides the note indicator and reloads the notes list.
    ''' </summary>
    Private Sub cmdAantekeningVerwijderen_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        PopupCommentaar.IsOpen = False
        ' The popup is closed and pending UI messages are pumped before the database update
        ' starts.
        PMmisc.DoEvents()

        Dim iID As Integer = 0

        ' An empty or non-numeric txtID ends the handler silently, with no database call and no
        ' message.
        Try
            iID = CInt(txtID.Text)
        Catch ex As Exception
            Exit Sub
        End Try

        Dim hshFields As New Hashtable
        ' hshFields is the match condition (ID = iID) and hshUpdate holds the columns to set, so
        ' only the row with this ID is changed.
        hshFields.Add("ID", iID)

        Dim hshUpdate As New Hashtable
        hshUpdate.Add("Commentaar", "")
        PMdb.UpdateRecords("tblProgress", hshUpdate, hshFields)
        ' On failure the handler returns before the UI is touched, so the indicator keeps showing
        ' the old note.
        If PMdb.ErrorCount > 0 Then
            PMmisc.msgBoxError("Fout bij het verwijderen van de aantekening." & Environment.NewLine & Environment.NewLine & PMdb.GetErrorText(1), PMdb.GetErrorText(1), Me)
            Exit Sub
        End If

        ' Empty text, no hit testing and a collapsed image make up the "no note" state; the save
        ' handler sets the opposite state.
        Me.txtAantekening.Text = ""
        Me.txtAantekening.IsHitTestVisible = False
        Me.imgAantekening.Visibility = Visibility.Collapsed

        VulAantekeningenLijst()


    End Sub

    ''' <summary>
    ''' Saves txtCommentaar as the note of the row in txtID. Blank input only closes the popup and
    ''' leaves the stored note as it is, so clearing a note goes through the delete handler.
    ''' </summary>
    Private Sub cmdOpslaanCommentaar_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        If Me.txtCommentaar.Text.Trim() = "" Then
            Me.PopupCommentaar.IsOpen = False
            Exit Sub
        End If

        ' Text equal to pub_sAangevuldeTekstUitvoering counts as unedited: the box is reset to
        ' pub_sOorspronkelijkeTekstUitvoering and nothing is written.
        If (Me.txtCommentaar.Text = pub_sAangevuldeTekstUitvoering) Then
            'niks veranderd; gewoon sluiten en opslaan overslaan
            Me.txtCommentaar.Text = pub_sOorspronkelijkeTekstUitvoering
        Else
            'opslaan
            Dim iID As Integer = 0

            ' A bad ID exits before the popup is closed, so the popup stays open with the typed
            ' text.
            Try
                iID = CInt(txtID.Text)
            Catch ex As Exception
                Exit Sub
            End Try

            Dim hshFields As New Hashtable
            hshFields.Add("ID", iID)

            Dim hshUpdate As New Hashtable
            ' The trimmed text is stored, and the indicator below shows that same trimmed text
            ' after the "Aantekening: " prefix.
            hshUpdate.Add("Commentaar", Me.txtCommentaar.Text.Trim())
            PMdb.UpdateRecords("tblProgress", hshUpdate, hshFields)

            ' On a database error the popup also stays open, because the close at the end is
            ' skipped.
            If PMdb.ErrorCount > 0 Then
                PMmisc.msgBoxError("Fout bij het opslaan van de aantekening." & Environment.NewLine & Environment.NewLine & PMdb.GetErrorText(1), PMdb.GetErrorText(1), Me)
                Exit Sub
            End If

            If Me.txtCommentaar.Text.Trim() <> "" Then
                Me.txtAantekening.IsHitTestVisible = True
                Me.txtAantekening.Text = "Aantekening: " & Me.txtCommentaar.Text.Trim()
                'Haal hier commentaar op
                Dim strCommentaar As String = "Aantekening: " & Me.txtCommentaar.Text.Trim()
                Me.txtAantekening.ToolTip = PMfuncties.SplitToolTip(strCommentaar)
                Me.imgAantekening.Visibility = Visibility.Visible
            Else
                Me.txtAantekening.Text = ""
                Me.txtAantekening.IsHitTestVisible = False
                Me.imgAantekening.Visibility = Visibility.Collapsed
            End If


        End If

        ' Reached both on the unchanged path and after a successful save.
        Me.PopupCommentaar.IsOpen = False

    End Sub

#End Region

#End Region

#End Region

#Region "Event handlers"

    ''' <summary>
    ''' Stores "Vorig" when optVorig is checked and otherwise "Huidig". VulJaarcombo reads this same
    ''' key back to choose the default year.
    ''' </summary>
    Private Sub optHuidig_Click(sender As Object, e As RoutedEventArgs)

        Dim strvalue As String

        If Me.optVorig.IsChecked = True Then
            strvalue = ConfigService.Current.SetVariable(Of String)("PM-Record", "Voortgang", "StandaardJaar", "Vorig").ToString()
        Else
            strvalue = ConfigService.Current.SetVariable(Of String)("PM-Record", "Voortgang", "StandaardJaar", "Huidig").ToString()
        End If
    End Sub

#End Region

#Region "Routines"

    ''' <summary>
    ''' Appends five years, from three before to one after the current year. With current year Y the
    ''' indexes are 0 = Y-3, 1 = Y-2, 2 = Y-1, 3 = Y and 4 = Y+1. A stored "Vorig" selects index 2
    ''' (Y-1), and any other value selects index 3 (Y). Items are added without clearing, so the
    ''' fixed indexes only point at these years the first time the combo is filled.
    ''' </summary>
    Private Sub VulJaarcombo(ByVal cbo As System.Windows.Controls.ComboBox)
        Try
            Dim objControlItem As New System.Windows.Controls.ComboBoxItem
            objControlItem.Content = Date.Now.Year - 3

            cbo.Items.Add(objControlItem)

            objControlItem = New System.Windows.Controls.ComboBoxItem
            objControlItem.Content = Date.Now.Year - 2

            cbo.Items.Add(objControlItem)

            objControlItem = New System.Windows.Controls.ComboBoxItem
            objControlItem.Content = Date.Now.Year - 1

            cbo.Items.Add(objControlItem)

            objControlItem = New System.Windows.Controls.ComboBoxItem
            ' The current year goes in as text and the others as integers; readers call
            ' Content.ToString before CInt, so both forms parse the same way.
            objControlItem.Content = Date.Now.Year.ToString


            cbo.Items.Add(objControlItem)

            objControlItem = New System.Windows.Controls.ComboBoxItem
            objControlItem.Content = Date.Now.Year + 1

            cbo.Items.Add(objControlItem)

            ' When the setting is absent the default is "Vorig", which makes the previous year the
            ' initial choice.
            Dim s As String = ConfigService.Current.GetVariable(Of String)("PM-Record", "Voortgang", "StandaardJaar", "Vorig").ToString()
            If (s = "Vorig") Then
                Me.optVorig.IsChecked = True
                cbo.SelectedIndex = 2
            Else
                Me.optHuidig.IsChecked = True
                cbo.SelectedIndex = 3
            End If

        Catch ex As System.Exception
        End Try

    End Sub

    ''' <summary>
    ''' Binds the category combo to the group names plus one "all categories" entry, with that entry
    ''' selected.
    ''' </summary>
    Private Sub VulWerkcodegroepCombo()

        Try
            Dim sQuery As String
            sQuery = ""

            ' The literal has a leading space so that it sorts ahead of the names under ORDER BY
            ' Categorie, and UNION collapses its one-copy-per-row output to a single row.
            ' GetKlanten compares against exactly this string, space included.
            sQuery = " SELECT ' Alle categorieën' AS Categorie" &
                 " FROM tblWerkcodegroepen" &
                 " UNION SELECT tblWerkcodegroepen.Naam AS Categorie" &
                 " FROM tblWerkcodegroepen ORDER BY Categorie"


            Dim dtWerkcodegroepen As New DataTable()
            PMdb.GetData(sQuery, dtWerkcodegroepen)

            ' The literal is selected from tblWerkcodegroepen too, so an empty table gives zero
            ' rows and the combo's data is cleared.
            If dtWerkcodegroepen.Rows.Count > 0 Then
                cmbWerkcodeCategorie.DataContext = dtWerkcodegroepen
                cmbWerkcodeCategorie.DisplayMemberPath = dtWerkcodegroepen.Columns("Categorie").ToString
                cmbWerkcodeCategorie.SelectedValuePath = dtWerkcodegroepen.Columns("Categorie").ToString
                ' After the sort, index 0 is the all-categories entry.
                cmbWerkcodeCategorie.SelectedIndex = 0
            Else
                cmbWerkcodeCategorie.DataContext = Nothing
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the client combo for the selected year: one row per client that has progress rows,
    ''' filtered by category, optionally by the current user as a responsible person, and by
    ''' inactive status.
    ''' </summary>
    Private Sub GetKlanten()

        Try
            Dim iSelectedID As Integer = 0

            ' Keeps the current RelatieID; when nothing is selected it stays 0.
            Try
                iSelectedID = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbKlanten), "RelatieID"))
            Catch ex As Exception

            End Try

            cmbKlanten.DataContext = Nothing

            ' With no year selected this throws, the outer Try swallows it, and the combo is left
            ' without data.
            Dim iJaar As Integer = CInt(CType(Me.cmbJarenKlanten.SelectedItem, System.Windows.Controls.ComboBoxItem).Content.ToString())

            Dim strSELECT As String = ""
            Dim strSELECTegenlimiet As String = ""
            Dim strJoinblok As String = ""
            Dim strWHEREDeel1 As String = ""
            Dim strWHEREDeel2 As String = ""
            Dim strSQLQuery As String = ""

            Dim strOrderBy As String = ""
            Dim strGroupBy As String = ""
            Dim strHaving As String = ""

            ' The column to show is always aliased colFirst, because DisplayMemberPath is fixed to
            ' colFirst. For example, with chkKlantnr checked, KlantNr is shown and is also the
            ' ORDER BY column; with neither box checked, BedrijfsNaam is used.
            If chkZoekcode.IsChecked = True Then
                strSELECT = " SELECT tblNAW.RelatieID, Klanten.KlantNr AS colSecond, tblNAW.Zoekcode AS colFirst, tblNAW.BedrijfsNaam AS colThird"
                strOrderBy = " ORDER BY tblNAW.ZoekCode"
            Else
                If chkKlantnr.IsChecked = True Then
                    strSELECT = " SELECT tblNAW.RelatieID, Klanten.KlantNr AS colFirst, tblNAW.Zoekcode AS colSecond, tblNAW.BedrijfsNaam AS colThird"
                    strOrderBy = " ORDER BY Klanten.KlantNr"
                Else
                    strSELECT = " SELECT tblNAW.RelatieID, Klanten.KlantNr AS colThird, tblNAW.Zoekcode AS colSecond, tblNAW.BedrijfsNaam AS colFirst"
                    strOrderBy = " ORDER BY tblNAW.BedrijfsNaam"
                End If
            End If

            strJoinblok = " FROM (((((((tblProgress" _
            & " LEFT JOIN tblNAW ON tblProgress.RelatieID = tblNAW.RelatieID)" _
            & " LEFT JOIN tblVoortgangsControle ON tblProgress.Werkzaamheid = tblVoortgangsControle.Werkcode)" _
            & " LEFT JOIN tblWerkcodes ON tblVoortgangsControle.Werkcode = tblWerkcodes.Werkcode)" _
            & " LEFT JOIN tblWerkcodegroepen ON tblWerkcodegroepen.ID = tblWerkcodes.WerkcodegroepID)" _
            & " LEFT JOIN tblPersoneelEigen ON tblProgress.Verantw1 = tblPersoneelEigen.PersoonID)" _
            & " LEFT JOIN tblPersoneelEigen AS tblPersoneelEigen_1 ON tblProgress.Verantw2 = tblPersoneelEigen_1.PersoonID)" _
            & " LEFT JOIN Klanten ON tblProgress.RelatieID=Klanten.RelatieID) LEFT JOIN tblGroepen ON Klanten.Groepsnaam=tblGroepen.ID"

            ' Rows with an empty Zoekcode are excluded, and so are progress rows without a tblNAW
            ' match, since a NULL Zoekcode does not satisfy <>.
            strWHEREDeel1 = " WHERE tblNAW.Zoekcode <>''"

            If Me.chkTab2FilterUitvoerder.IsChecked = True Then
                'Voeg doorvoer condities toe
                Dim iPersoonID As Integer = App.PersoonID
                ' A row passes when the logged-in person is either the first or the second
                ' responsible.
                strWHEREDeel1 = strWHEREDeel1 & " AND ((tblProgress.Verantw1=" & iPersoonID & ") OR (tblProgress.Verantw2=" & iPersoonID & "))"
            End If

            Dim sWerkcodegroepNaam As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWerkcodeCategorie), "Categorie").ToString()
            If sWerkcodegroepNaam <> "" AndAlso sWerkcodegroepNaam <> " Alle categorieën" Then
                ' Single quotes in the group name are doubled so that the SQL literal stays
                ' intact.
                strWHEREDeel2 = " AND (tblWerkcodegroepen.Naam='" & sWerkcodegroepNaam.Replace("'", "''") & "')"
            End If

            ' Grouping collapses the many progress rows per client into one. Jaar and Vervallen
            ' are grouped so that HAVING can filter on them.
            strGroupBy = " GROUP BY tblNAW.RelatieID, tblNAW.ZoekCode, tblNAW.BedrijfsNaam, Klanten.KlantNr, tblProgress.Jaar, Klanten.Vervallen"
            strHaving = " HAVING (tblProgress.Jaar=" & iJaar & ")"

            If pub_bToonInactieveKlanten = False Then strHaving += " AND (Klanten.Vervallen=0)"

            strSQLQuery = strSELECT & strSELECTegenlimiet & strJoinblok _
                & strWHEREDeel1 & strWHEREDeel2 _
                 & strGroupBy & strHaving & strOrderBy

            Dim dtKlanten As New DataTable()
            PMdb.GetData(strSQLQuery, dtKlanten)

            cmbKlanten.DataContext = dtKlanten

            cmbKlanten.DisplayMemberPath = dtKlanten.Columns("colFirst").ToString
            cmbKlanten.SelectedValuePath = dtKlanten.Columns("RelatieID").ToString

            ' If the remembered client is no longer in the list, SelectedValue leaves the index at
            ' -1 and the first client is selected instead.
            If iSelectedID <> 0 Then
                cmbKlanten.SelectedValue = iSelectedID
                If cmbKlanten.SelectedIndex = -1 Then cmbKlanten.SelectedIndex = 0
            Else
                cmbKlanten.SelectedIndex = 0
            End If

        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' Fills cmbUitvoerders with everyone who is first or second responsible on any progress row of
    ''' iJaar. Unlike the other fill routines, the query and the binding are not inside a Try, so
    ''' their exceptions reach the caller.
    ''' </summary>
    Private Sub VulUitvoerdersCombo(iJaar As Integer)

        Dim iSelectedID As Integer = 0

        Try
            'Bewaar geselecteerde uitvoerder
            iSelectedID = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbUitvoerders), "ID"))
        Catch ex As Exception

        End Try

        ' This clears the data of the activities combo, not of cmbUitvoerders.
        cmbWerkzaamhedenUitvoerders.DataContext = Nothing

        Dim sQuery As String

        ' The UNION lists each person once per year whether they appear as Verantw1 or Verantw2.
        ' The INNER JOIN drops IDs without a tblPersoneelEigen row, which includes NULLs.
        sQuery = "SELECT ID, PersoneelsId FROM ( SELECT Verantw1 AS ID FROM tblProgress WHERE Jaar = " & iJaar _
                & " UNION SELECT Verantw2 AS ID FROM tblProgress WHERE Jaar = " & iJaar _
                & " ) as X INNER JOIN tblPersoneelEigen ON ID = tblPersoneelEigen.PersoonID" _
                & " GROUP BY ID, PersoneelsId ORDER BY PersoneelsId"


        Dim dtUitvoerders As New DataTable()
        PMdb.GetData(sQuery, dtUitvoerders)

        cmbUitvoerders.DataContext = dtUitvoerders
        cmbUitvoerders.DisplayMemberPath = dtUitvoerders.Columns("PersoneelsId").ToString
        cmbUitvoerders.SelectedValuePath = dtUitvoerders.Columns("ID").ToString

        If iSelectedID <> 0 Then
            cmbUitvoerders.SelectedValue = iSelectedID
            If cmbUitvoerders.SelectedIndex = -1 Then cmbUitvoerders.SelectedIndex = 0

        Else
            cmbUitvoerders.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Fills ctrl with the distinct activities of iJaar, optionally limited to one executor, and
    ''' restores the previous activity when it is still present.
    ''' </summary>
    Private Sub GetWerkzaamheden(ctrl As System.Windows.Controls.ComboBox, iJaar As Integer, iUitvoerderID As Integer)
        Try
            Dim sSelectedValue As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(ctrl), "Werkzaamheid").ToString()

            ctrl.DataContext = Nothing

            Dim strSELECT As String = ""
            ' By default only activities with at least one non-zero limit date are listed.
            Dim strWHERE As String = " WHERE (tblVoortgangsControle.LimietDatumOntvangen <>0 OR tblVoortgangsControle.LimietDatumBespreken <>0 OR tblVoortgangsControle.LimietDatumBehandelen <>0 OR tblVoortgangsControle.LimietDatumVerzenden <>0)"
            Dim strGroupBy As String = ""
            Dim strHaving As String = ""
            Dim strOrderBy As String = ""

            ' DisplayText reads "code - description (group)", and the bracketed group part is left
            ' out when the activity has no group.
            strSELECT = " SELECT tblProgress.Werkzaamheid + ' - ' + tblWerkcodes.Omschrijving  + CASE WHEN tblWerkcodegroepen.Naam Is Null THEN '' ELSE ' (' + tblWerkcodegroepen.Naam + ')' END AS DisplayText, tblProgress.Werkzaamheid, tblWerkcodes.Omschrijving"
            If iUitvoerderID <> 0 Then
                ' A non-zero executor ID replaces the whole WHERE clause, so the limit-date
                ' condition does not apply in that case.
                strWHERE = " WHERE ((tblProgress.Verantw1=" & iUitvoerderID & ") OR (tblProgress.Verantw2=" & iUitvoerderID & "))"
            End If

            If pub_bToonInactieveKlanten = False Then strWHERE += " AND (Klanten.Vervallen=0)"

            strGroupBy = " GROUP BY tblProgress.Jaar, tblProgress.Werkzaamheid, tblWerkcodes.Omschrijving, tblWerkcodegroepen.Naam"
            strHaving = " HAVING (tblProgress.Jaar=" & iJaar & ")"
            strOrderBy = " ORDER BY tblProgress.Werkzaamheid"

            Dim strQueryReplace As String = strSELECT & " FROM (((((((tblProgress" _
                & " LEFT JOIN tblNAW ON tblProgress.RelatieID = tblNAW.RelatieID)" _
                & " LEFT JOIN tblVoortgangsControle ON tblProgress.Werkzaamheid = tblVoortgangsControle.Werkcode)" _
                & " LEFT JOIN tblWerkcodes ON tblVoortgangsControle.Werkcode = tblWerkcodes.Werkcode)" _
                & " LEFT JOIN tblWerkcodegroepen ON tblWerkcodegroepen.ID = tblWerkcodes.WerkcodegroepID)" _
                & " LEFT JOIN tblPersoneelEigen ON tblProgress.Verantw1 = tblPersoneelEigen.PersoonID)" _
                & " LEFT JOIN tblPersoneelEigen AS tblPersoneelEigen_1 ON tblProgress.Verantw2 = tblPersoneelEigen_1.PersoonID)" _
                & " LEFT JOIN Klanten ON tblProgress.RelatieID=Klanten.RelatieID) LEFT JOIN tblGroepen ON Klanten.Groepsnaam=tblGroepen.ID" _
                & strWHERE & strGroupBy & strHaving & strOrderBy

            Dim dtQueryReplace As New DataTable()
            PMdb.GetData(strQueryReplace, dtQueryReplace)

            ' The view sort decides the order the combo shows, ahead of the SQL ORDER BY on
            ' Werkzaamheid.
            dtQueryReplace.DefaultView.Sort = "DisplayText ASC"
            ctrl.DataContext = dtQueryReplace.DefaultView
            ctrl.DisplayMemberPath = dtQueryReplace.Columns("DisplayText").ToString
            ctrl.SelectedValuePath = dtQueryReplace.Columns("Werkzaamheid").ToString

            ' The previous code is matched as a string; when it is gone, selection falls back to
            ' the first activity.
            If sSelectedValue <> "" Then
                ctrl.SelectedValue = sSelectedValue
                If ctrl.SelectedIndex = -1 Then ctrl.SelectedIndex = 0
            Else
                ctrl.SelectedIndex = 0
            End If

        Catch ex As Exception
        End Try

    End Sub

#End Region

End Class
