' Marks public holidays on the day checkboxes of one named WrapPanel inside grdMaanden for a given
' year. Holiday rows are loaded through _database into the shared PersonnelTable field. Each
' checkbox's Tag is turned into a date, and that date is matched against the holiday columns.
' Matching checkboxes are dimmed and get the holiday name prepended to their tooltip.
Imports System.Data.SqlClient
Imports System.Windows.Controls
Imports System.Windows.Threading
Imports ObviTra.MainWindow
Imports ObviTra.Globals

Partial Public Class PersonnelCardWindow
    Inherits System.Windows.Window

    Private Sub VulDagWaardenFeestdagen(ByVal sWrapPanelName As String, ByVal iYear As Integer)
        ' The range spans the neighbouring years, so 2024 selects IDs 2023 through 2025.
        Dim sSQL As String = " SELECT * FROM DatumTabelFeestdagen WHERE ID BETWEEN " & iYear - 1 & " AND " & iYear + 1 & ""

        ' Replaces whatever PersonnelTable held before this call.
        PersonnelTable = New DataTable

        Try
            _database.GetData(sSQL, PersonnelTable)
        Catch ex As Exception
            ' On an exception the method returns quietly and no checkbox is changed.
            Exit Sub
        End Try

        ' Errors counted by _database without throwing also skip all marking.
        If Not _database.ErrorCount > 0 Then

            For Each wp In grdMaanden.Children
                If TypeOf wp Is WrapPanel Then
                    Dim wpDay As WrapPanel = wp
                    If wpDay.Name = sWrapPanelName Then
                        ' Every child of the matching panel is cast to CheckBox.
                        For Each chk As CheckBox In wpDay.Children

                            If chk.Tag.ToString <> "" Then
                                Dim dDatumClick As Date = clsFuncties.DatumUitDagTag(chk.Tag)

                                ' A row matches when any one of its ten holiday columns equals the
                                ' checkbox date.
                                For Each row As DataRow In PersonnelTable.Select("Nieuwjaarsdag='" & dDatumClick & "' OR [1ePaasdag]='" & dDatumClick & "' OR [2ePaasdag]='" & dDatumClick & "' OR Koninginnedag='" & dDatumClick & "' OR Bevrijdingsdag='" & dDatumClick & "' OR Hemelvaartsdag='" & dDatumClick & "' OR [1ePinksterdag]='" & dDatumClick & "' OR [2ePinksterdag]='" & dDatumClick & "' OR [1eKerstdag]='" & dDatumClick & "' OR [2eKerstdag]='" & dDatumClick & "'")

                                    ' Dims the checkbox once per matching row.
                                    chk.Opacity = 0.5
                                    ' Each matching column prepends its label, so a date found in
                                    ' two columns gets both names, the later-checked one on top.
                                    If CDate(row("Nieuwjaarsdag")) = dDatumClick Then chk.ToolTip = "Nieuwjaarsdag" & Environment.NewLine & chk.ToolTip.ToString
                                    If CDate(row("1ePaasdag")) = dDatumClick Then chk.ToolTip = "1e Paasdag" & Environment.NewLine & chk.ToolTip.ToString
                                    If CDate(row("2ePaasdag")) = dDatumClick Then chk.ToolTip = "2e Paasdag" & Environment.NewLine & chk.ToolTip.ToString
                                    ' The Koninginnedag column is shown as "Koningsdag".
                                    If CDate(row("Koninginnedag")) = dDatumClick Then chk.ToolTip = "Koningsdag" & Environment.NewLine & chk.ToolTip.ToString
                                    If CDate(row("Bevrijdingsdag")) = dDatumClick Then chk.ToolTip = "Bevrijdingsdag" & Environment.NewLine & chk.ToolTip.ToString
                                    If CDate(row("Hemelvaartsdag")) = dDatumClick Then chk.ToolTip = "Hemelvaartsdag" & Environment.NewLine & chk.ToolTip.ToString
                                    If CDate(row("1ePinksterdag")) = dDatumClick Then chk.ToolTip = "1e Pinksterdag" & Environment.NewLine & chk.ToolTip.ToString
                                    If CDate(row("2ePinksterdag")) = dDatumClick Then chk.ToolTip = "2e Pinksterdag" & Environment.NewLine & chk.ToolTip.ToString
                                    If CDate(row("1eKerstdag")) = dDatumClick Then chk.ToolTip = "1e Kerstdag" & Environment.NewLine & chk.ToolTip.ToString
                                    If CDate(row("2eKerstdag")) = dDatumClick Then chk.ToolTip = "2e Kerstdag" & Environment.NewLine & chk.ToolTip.ToString

                                Next
                            End If
                        Next
                    End If
                End If
            Next
        End If

    End Sub

End Class
