Imports System.Data.Odbc
Imports BRANODEX.Configuration
Imports BRANODEX.Services

Namespace FenriRaUren
Partial Public Class DayApprovalWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' Set by UrenRegistratieWindow when it opens this window, together with the year and week it shows.
    ''' </summary>
    Public parentFormUren As UrenRegistratieWindow = Nothing
    Friend priv_iJaar As Integer = 0
    Friend priv_iHuidigeWeek As Integer = 0

    ''' <summary>
    ''' One row per registration line of the week, spread over the seven day columns, before it is summed per person.
    ''' </summary>
    Private virtualPMdt As New DataTable

    Public Sub New()
        InitializeComponent()
        _database = New BRANODEX.DataBase(ConfigService.Current.OdbcConnectionString)
        PMmisc = New BRANODEX.Miscelaneous
        PMFuncties = New BRANODEX.Functies

        PMdtDagenTab2 = New DataTable
        For Each sKolom As String In {"Datum", "Jaar", "Maand", "Week", "Dag", "UrenAantal", "StuksAantal", "AccorderingenJN"}
            PMdtDagenTab2.Columns.Add(sKolom, If(sKolom = "Datum", GetType(Date), If(sKolom = "Dag", GetType(String), GetType(Decimal))))
        Next

        For Each sKolom As String In {"Jaar", "Week", "PersoonID", "PersoneelsID"}
            virtualPMdt.Columns.Add(sKolom, GetType(String))
        Next
        For Each sDag As String In {"Ma", "Di", "Wo", "Do", "Vr", "Za", "Zo"}
            virtualPMdt.Columns.Add(sDag & "Datum", GetType(DateTime))
            virtualPMdt.Columns.Add(sDag & "AccDatum", GetType(DateTime))
            For Each sKolom As String In {"AccorderingPersoonJN", "AccorderingManagerJN", "ContractUren", "UrenAantal", "StuksAantal"}
                virtualPMdt.Columns.Add(sDag & sKolom, GetType(Decimal))
            Next
        Next
    End Sub

    ''' <summary>
    ''' Loads the departments the user may approve for and shows the week the opening window passed (else the current
    ''' week); choosing its dates fills the day list.
    ''' </summary>
    Private Sub frmBeheerDagaccorderingen_ContentRendered(sender As Object, e As EventArgs)
        Dim sSQLafd As String
        If App.IsAlleAfdelingen Then
            sSQLafd = " SELECT Afdeling AS Naam, AfdelingID FROM tblAfdelingen ORDER BY Naam"
        Else
            sSQLafd = " SELECT Afdeling AS Naam, AfdelingID FROM tblAfdelingen WHERE Afdelingshoofd=" & App.PersoonID & " ORDER BY Naam"
        End If
        PMdtAfdelingenDagaccorderingen = New DataTable
        _database.GetData(sSQLafd, PMdtAfdelingenDagaccorderingen)

        If priv_iJaar = 0 Then DateService.GetWeekNumber(Date.Now.Date, priv_iHuidigeWeek, priv_iJaar)
        LeesWeekDatums()
        priv_bEersteKeer = False
        ToDatePicker.SelectedDate = priv_dEindDatumWeek
        FromDatePicker.SelectedDate = priv_dBeginDatumWeek
    End Sub

    ''' <summary>
    ''' The department part of the WHERE clause: the chosen department, else all departments the user manages (and,
    ''' unless the user sees all departments, only registrations of the user outside them), else the user's own.
    ''' </summary>
    Private Function sGetSQLwhereAfdeling() As String
        Dim sAfdeling As String = ""
        Dim lAfdeling As Long = 0
        Try
            lAfdeling = CLng(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbAfdeling), "AfdelingID"))
        Catch ex As Exception
            lAfdeling = 0
        End Try

        If lAfdeling <> 0 Then
            sAfdeling = " AND (tblDagregistraties.AfdelingID = " & lAfdeling & ")"
        ElseIf PMdtAfdelingenDagaccorderingen IsNot Nothing AndAlso PMdtAfdelingenDagaccorderingen.Rows.Count > 0 Then
            Dim sLijst As String = String.Join(",", PMdtAfdelingenDagaccorderingen.Rows.Cast(Of DataRow).Select(Function(r) CInt(r("AfdelingID")).ToString))
            sAfdeling = " AND ((tblDagregistraties.AfdelingID In (" & sLijst & "))"
            If Not App.IsAlleAfdelingen Then
                sAfdeling &= " OR (tblDagRegistraties.PersoonID=" & App.PersoonID & ")"
            Else
                sAfdeling &= " OR tblDagregistraties.AfdelingID Not In (" & sLijst & ") OR tblDagregistraties.AfdelingID Is Null"
            End If
            sAfdeling &= ")"
        ElseIf Not App.IsAlleAfdelingen Then
            sAfdeling = " AND (tblDagRegistraties.PersoonID=" & App.PersoonID & ")"
        End If
        Return sAfdeling
    End Function

    Private Sub VulWeekLijst()
        Dim iJaar As Integer = CInt(CType(cmbJaar.SelectedItem, ComboBoxItem).Content.ToString)
        sLaatsteWeek = Convert.ToString(_database.GetMax("Week", "DatumTabel13", "Jaar=" & iJaar))
        If sLaatsteWeek = "" Then sLaatsteWeek = "52"
        WeekComboBox.Items.Clear()
        For iWeek As Integer = 1 To CInt(sLaatsteWeek)
            WeekComboBox.Items.Add(New ComboBoxItem With {.Content = iWeek})
        Next
    End Sub

    Private Sub GetWeekDatums()
        priv_iJaar = CInt(CType(cmbJaar.SelectedItem, ComboBoxItem).Content.ToString)
        priv_iHuidigeWeek = CInt(WeekComboBox.Text)
        LeesWeekDatums()
    End Sub

    ''' <summary>
    ''' The first and last day of week priv_iHuidigeWeek of year priv_iJaar, from DatumTabel13.
    ''' </summary>
    Private Sub LeesWeekDatums()
        Dim objReader As OdbcDataReader = _database.GetReader("SELECT Van, TM FROM DatumTabel13 WHERE Jaar=" & priv_iJaar & " AND Week=" & priv_iHuidigeWeek)
        Do While objReader.Read()
            priv_dBeginDatumWeek = CDate(objReader.Item("Van"))
            priv_dEindDatumWeek = CDate(objReader.Item("TM"))
        Loop
        objReader.Close()
        If txtPeriode IsNot Nothing Then txtPeriode.Text = "Van ma " & priv_dBeginDatumWeek.ToString("d MMMM yyyy") & " tot zo " & priv_dEindDatumWeek.ToString("d MMMM yyyy")
    End Sub

End Class
End Namespace
