' Chooses the tariff code for a time-registration line and selects it in a WPF combo box; a second
' helper rounds a numeric column to two decimals. The selection method reads the relation and work
' code from their combos. It then looks up a per-person tariff and a per-work-code tariff through
' database queries that widen step by step, and picks between the two by the tariff choice string.
' If that candidate is not in the loaded tariff table, it falls back to the person's highest
' hourly rate, the work code's own tariff, or a code the caller passed in. Every path ends at one
' label, which either selects the code or clears the combo.
Imports System.Data.SqlClient
Imports PM.AppConfiguration.SharedFunctions

Namespace FenriRaUren
Partial Public Class ClsDatatables

    ''' <summary>
    ''' iPersoonID defaults to 0, so without it every person-based filter below matches
    ''' PersoneelslidID=0. sSelectedTariefKeuze drives the choice and is compared against "Persoon",
    ''' "Werkcode" and "Eigen".
    ''' </summary>
    Public Sub SelecteerJuisteTariefcode(ByVal PMdbCloneConn As BRANODEX.DataBase, comboRelatie As System.Windows.Controls.ComboBox, comboWerkcode As System.Windows.Controls.ComboBox, comboTariefcodes As System.Windows.Controls.ComboBox, dtTariefcodes As DataTable, dtWerkcodes As DataTable, dGekozenDatum As Date, bNieuweRegel As Boolean, BerekenLabelBlock As System.Windows.Controls.TextBlock, Optional iPersoonID As Long = 0, Optional sSelectedTariefKeuze As String = "", Optional sSelectedTariefcode As String = "")
        Dim sTariefcode As String = ""
        Dim iRelatieID As Integer = 0
        Dim iTariefgroepID As Integer = 0
        Dim sWerkcodeID As String = ""
        Dim sCriterium As String = ""
        Dim sTariefcodePersoneel As String = ""
        Dim sTariefcodeKlantWerkcode As String = ""
        Dim sSQL As String = ""
        Dim datetypeAvailable As Boolean
        Dim IsOk As Boolean

        ' Any exception in these three lookups is ignored. Values not yet assigned stay at their
        ' defaults, 0 and empty, and the later queries still run with them.
        Try
            iRelatieID = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(comboRelatie), "RelatieID"))
            sWerkcodeID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(comboWerkcode), "Werkcode").ToString()

            ' Single quotes in the work code are doubled so it fits inside the SQL string literal.
            ' The result is turned into a string, so an empty string means nothing was found.
            sTariefcodePersoneel = PMdbCloneConn.GetValue("TariefcodeID", "tblKlantPersoneelstarieven", "RelatieID=" & CStr(iRelatieID) & " AND PersoneelslidID=" & CStr(iPersoonID) & " AND WerkcodeID='" & sWerkcodeID.Replace("'", "''") & "'", "").ToString

        Catch ex As Exception

        End Try

        '***** Eventueel zonder werkcode... ***********
        If sTariefcodePersoneel = "" Then
            ' Second try for the same relation and person: a generic rate whose work code is empty
            ' or NULL.
            If iRelatieID <> 0 Then
                sTariefcodePersoneel = PMdbCloneConn.GetValue("TariefcodeID", "tblKlantPersoneelstarieven", "RelatieID=" & CStr(iRelatieID) & " AND PersoneelslidID=" & CStr(iPersoonID) & " AND (WerkcodeID='' OR WerkcodeID Is Null)", "").ToString
            End If
        End If

        '***** Eventueel op basis van tariefgroep... ***********
        If sTariefcodePersoneel = "" Then
            If iRelatieID <> 0 Then
                ' Third try, at the level of the client's tariff group. A group of 0 means the
                ' client has none, and the group queries are skipped.
                iTariefgroepID = PMdbCloneConn.GetValue("TariefgroepID", "Klanten", "RelatieID=" & CStr(iRelatieID) & "", 0)
                If iTariefgroepID <> 0 Then
                    If sWerkcodeID <> "" Then
                        sTariefcodePersoneel = PMdbCloneConn.GetValue("TariefcodeID", "tblKlantPersoneelstarieven", "TariefgroepID=" & CStr(iTariefgroepID) & " AND PersoneelslidID=" & CStr(iPersoonID) & " AND WerkcodeID='" & sWerkcodeID.Replace("'", "''") & "'", "").ToString
                    End If
                    ' Within the group, a row for the specific work code wins; only when there is
                    ' none is the generic group row used.
                    If sTariefcodePersoneel = "" Then
                        sTariefcodePersoneel = PMdbCloneConn.GetValue("TariefcodeID", "tblKlantPersoneelstarieven", "TariefgroepID=" & CStr(iTariefgroepID) & " AND PersoneelslidID=" & CStr(iPersoonID) & " AND (WerkcodeID='' OR WerkcodeID Is Null)", "").ToString
                    End If
                End If
            End If
        End If

        '********************************************************************************************************************************************************

        sTariefcodeKlantWerkcode = PMdbCloneConn.GetValue("TariefcodeID", "tblKlantWerkcodetarieven", "RelatieID=" & CStr(iRelatieID) & " AND PersoneelslidID=" & CStr(iPersoonID) & " AND WerkcodeID='" & sWerkcodeID.Replace("'", "''") & "'", "").ToString

        '***** Eventueel zonder persoonID... ***********
        If sTariefcodeKlantWerkcode = "" Then
            ' Tries a client rate that is not tied to any person. This needs both a relation and a
            ' work code.
            If iRelatieID <> 0 AndAlso sWerkcodeID <> "" Then
                sTariefcodeKlantWerkcode = PMdbCloneConn.GetValue("TariefcodeID", "tblKlantWerkcodetarieven", "RelatieID=" & CStr(iRelatieID) & " AND PersoneelslidID Is Null AND WerkcodeID='" & sWerkcodeID.Replace("'", "''") & "'", "").ToString
            End If
        End If

        '***** Eventueel op basis van tariefgroep... ***********
        If sTariefcodeKlantWerkcode = "" Then
            ' This group fallback has no iRelatieID guard, unlike the personnel one, so it queries
            ' Klanten even with RelatieID=0.
            iTariefgroepID = PMdbCloneConn.GetValue("TariefgroepID", "Klanten", "RelatieID=" & CStr(iRelatieID) & "", 0)
            If iTariefgroepID <> 0 Then
                'First try:
                If sWerkcodeID <> "" Then
                    sTariefcodeKlantWerkcode = PMdbCloneConn.GetValue("TariefcodeID", "tblKlantWerkcodetarieven", "TariefgroepID=" & CStr(iTariefgroepID) & " AND PersoneelslidID=" & CStr(iPersoonID) & " AND WerkcodeID='" & sWerkcodeID.Replace("'", "''") & "'", "").ToString
                End If
                ' Group fallback order: person with this work code, then person with no work code,
                ' then this work code for no person. The first non-empty result stops the chain.
                If sTariefcodeKlantWerkcode = "" Then 'next tries
                    sTariefcodeKlantWerkcode = PMdbCloneConn.GetValue("TariefcodeID", "tblKlantWerkcodetarieven", "TariefgroepID=" & CStr(iTariefgroepID) & " AND PersoneelslidID=" & CStr(iPersoonID) & " AND (WerkcodeID='' OR WerkcodeID Is Null)", "").ToString
                End If
                If sTariefcodeKlantWerkcode = "" Then 'next tries
                    sTariefcodeKlantWerkcode = PMdbCloneConn.GetValue("TariefcodeID", "tblKlantWerkcodetarieven", "TariefgroepID=" & CStr(iTariefgroepID) & " AND PersoneelslidID Is Null AND WerkcodeID='" & sWerkcodeID.Replace("'", "''") & "'", "").ToString
                End If
            End If
        End If


        '---------------------------------------------------------------------------------
        If sTariefcodePersoneel <> "" Or sTariefcodeKlantWerkcode <> "" Then
            ' When both candidates exist, only the "Persoon" choice takes the personnel one. Any
            ' other choice, including empty, takes the work-code one.
            If sTariefcodePersoneel <> "" AndAlso sTariefcodeKlantWerkcode <> "" Then
                If sSelectedTariefKeuze = "Persoon" Then
                    sTariefcode = sTariefcodePersoneel
                Else
                    sTariefcode = sTariefcodeKlantWerkcode
                End If
            ElseIf sTariefcodePersoneel <> "" And sTariefcodeKlantWerkcode = "" Then
                sTariefcode = sTariefcodePersoneel
            ElseIf sTariefcodePersoneel = "" And sTariefcodeKlantWerkcode <> "" Then
                sTariefcode = sTariefcodeKlantWerkcode
            End If

            ' The candidate is used directly only if it exists in dtTariefcodes. Otherwise it
            ' stays in sTariefcode, and the branches below may overwrite it.
            If dtTariefcodes.Select("TariefcodeID='" & sTariefcode & "'").Length <> 0 Then
                GoTo LeaveTariefXX
            End If
        End If

        ' Picks the person's tariff codes that are valid on the chosen date, with both ends
        ' inclusive and no end when EindDatum is NULL. Of those, it keeps the ones whose Uurtarief
        ' equals the highest valid Uurtarief. If two codes tie at the maximum, GetRecord decides
        ' which row is used.
        If sSelectedTariefKeuze = "Persoon" Then
            Dim sDatum As String = PMFuncties.sGetQueryDatumString(dGekozenDatum)
            Dim sSQLmax As String = " SELECT Tariefcode FROM " &
                    "tblPersoneelTariefcodes LEFT JOIN tblWnTarieven ON tblWnTarieven.Tariefcode=tblPersoneelTariefcodes.TariefcodeID " &
                    "LEFT JOIN tblTariefcodebedragen ON tblWnTarieven.Tariefcode = tblTariefcodebedragen.TariefcodeID " &
                    "WHERE PersoonID=" & CStr(iPersoonID) & " AND (StartDatum<='" & sDatum & "' AND (EindDatum Is Null OR EindDatum>='" & sDatum & "')) AND " &
                    "tblTariefcodebedragen.Uurtarief=(SELECT Max(tblTariefcodebedragen.Uurtarief) FROM " &
                    "tblPersoneelTariefcodes LEFT JOIN tblWnTarieven ON tblWnTarieven.Tariefcode=tblPersoneelTariefcodes.TariefcodeID " &
                    "LEFT JOIN tblTariefcodebedragen ON tblWnTarieven.Tariefcode = tblTariefcodebedragen.TariefcodeID " &
                    "WHERE PersoonID=" & CStr(iPersoonID) & " AND (StartDatum<='" & sDatum & "' AND (EindDatum Is Null OR EindDatum>='" & sDatum & "')))"


            Dim dRow As DataRow = PMdbCloneConn.GetRecord(sSQLmax)
            If Not dRow Is Nothing Then
                sTariefcode = dRow("Tariefcode").ToString
            Else
                ' No valid personal tariff on that date clears any earlier candidate, which sends
                ' the flow on to the final fallback.
                sTariefcode = ""
            End If
        ElseIf sSelectedTariefKeuze = "Werkcode" Then
            Try
                If sWerkcodeID <> "" Then
                    ' If several work-code rows match, the loop leaves the Tariefcode of the last
                    ' one.
                    Dim arrRows() As DataRow = dtWerkcodes.Select("Werkcode='" & sWerkcodeID & "'")
                    If arrRows.Length <> 0 Then
                        For Each r As DataRow In arrRows
                            sTariefcode = r.Item("Tariefcode").ToString
                        Next
                    End If
                    ' An empty tariff code makes the user pick another option. The message says no
                    ' valid tariff code is set for this work code.
                    If sTariefcode = "" Then
                        PMmisc.msgBoxError("Let op: voor deze werkcode is geen geldige tariefcode vastgelegd!" & Environment.NewLine & Environment.NewLine &
                                           "U kunt daarom geen urenregistratie vastleggen op basis van deze werkcode. Kies een andere optie.", "", Nothing)
                    End If
                Else
                    sTariefcode = ""
                End If
            Catch ex As Exception

            End Try
        ElseIf sSelectedTariefKeuze = "Eigen" Then
            ' "Eigen" uses the code the caller passed in. If that code is missing from
            ' dtTariefcodes, it still reaches the label, because the fallback below only runs when
            ' sTariefcode is empty.
            If sSelectedTariefcode <> "" Then
                sTariefcode = sSelectedTariefcode
                If dtTariefcodes.Select("TariefcodeID='" & sTariefcode & "'").Length <> 0 Then
                    GoTo LeaveTariefXX
                End If
            End If
        End If


        '----------------------------------------------------------------------------------

        If sTariefcode = "" Then
            ' Last resort when every lookup gave nothing: the code the caller passed in, whatever
            ' the choice was.
            If sSelectedTariefcode <> "" Then
                sTariefcode = sSelectedTariefcode
                If dtTariefcodes.Select("TariefcodeID='" & sTariefcode & "'").Length <> 0 Then
                    GoTo LeaveTariefXX
                End If
            End If
        End If

' Every path meets here. A non-empty code is selected; otherwise the selection is cleared.
LeaveTariefXX:
        If sTariefcode <> "" Then
            comboTariefcodes.SelectedValue = sTariefcode
        Else
            ' Only for a new line is the calculation text block hidden when there is no tariff;
            ' existing lines keep it as it is.
            If bNieuweRegel = True Then
                If Not BerekenLabelBlock Is Nothing Then
                    BerekenLabelBlock.Visibility = System.Windows.Visibility.Hidden
                End If
            End If
            comboTariefcodes.SelectedIndex = -1
        End If
    End Sub

    ''' <summary>
    ''' Rounds the given column in every row in place and returns the same table. A Nothing field
    ''' name becomes "". Math.Round's default rounding sends midpoints to the even digit, so a
    ''' Decimal 2.125 becomes 2.12. AcceptChanges then marks the rows unchanged, so a later adapter
    ''' update will not treat the rounding as edits.
    ''' </summary>
    Public Function RoundValues(ByVal dt As DataTable, ByVal sField As String) As DataTable
        For Each dRow As DataRow In dt.Rows
            dRow(If(sField, "")) = Math.Round(dRow(If(sField, "")), 2)
        Next
        dt.AcceptChanges()
        Return dt
    End Function


End Class
End Namespace
