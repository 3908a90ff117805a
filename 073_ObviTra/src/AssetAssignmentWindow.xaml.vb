Imports System.ComponentModel
Imports BRANODEX.Configuration

''' <summary>
''' Toewijzingen van bedrijfsmiddelen aan personeelsleden (tblPersoneelEigenBedrijfseigendommenToewijzingen): uitleen,
''' geplande en werkelijke inlevering en eigen bijdrage. De personeelskaart opent het venster op haar personeelslid;
''' vanuit hier worden de bedrijfsmiddelen zelf beheerd (BusinessAssetsForm).
''' </summary>
Public Class AssetAssignmentWindow

    Private Const TabelToewijzingen As String = "tblPersoneelEigenBedrijfseigendommenToewijzingen"

    Private PMdb As BRANODEX.DataBase = Nothing
    Private ReadOnly PMmisc As New BRANODEX.Miscelaneous
    Private PMdtToewijzingen As DataTable

    Public parentFormPersoneelsKaart As PersonnelCardWindow = Nothing
    Public pub_sPersDosPad As String = ""

    Public Sub New()
        InitializeComponent()
        PMdb = New BRANODEX.DataBase(ConfigService.Current.OdbcConnectionString)
    End Sub

    Private Sub frmToewijzingenBedrijfsmiddelen_ContentRendered(sender As Object, e As EventArgs)
        Dim dtPersoneel As New DataTable
        PMdb.GetData(" SELECT PersoonID, NaamPersoneel FROM tblPersoneelEigen WHERE Inlognaam<>'Admin' ORDER BY NaamPersoneel", dtPersoneel)
        cmbPersoneel.ItemsSource = dtPersoneel.DefaultView
        VulBedrijfsmiddelen()
        LaadToewijzingen()
        ' Geopend vanuit de personeelskaart: direct op het personeelslid van die kaart.
        If parentFormPersoneelsKaart IsNot Nothing AndAlso IsNumeric(parentFormPersoneelsKaart.txtPersoonID.Text) Then
            cmbPersoneel.SelectedValue = CInt(parentFormPersoneelsKaart.txtPersoonID.Text)
        End If
        ToonToewijzingen()
    End Sub

    Private Sub VulBedrijfsmiddelen()
        Dim dt As New DataTable
        PMdb.GetData(" SELECT tblPersoneelEigenBedrijfseigendommen.ID, tblPersoneelEigenBedrijfseigendommenSoorten.Soort + ' ' + ISNULL(Type, '') + ' ' + ISNULL(Serienummer, '') AS Bedrijfsmiddel" _
                   & " FROM tblPersoneelEigenBedrijfseigendommen LEFT JOIN tblPersoneelEigenBedrijfseigendommenSoorten ON tblPersoneelEigenBedrijfseigendommen.BedrijfseigendomSoortID = tblPersoneelEigenBedrijfseigendommenSoorten.ID" _
                   & " WHERE ActiefJN<>0 ORDER BY Bedrijfsmiddel", dt)
        colBedrijfsmiddel.ItemsSource = dt.DefaultView
    End Sub

    ''' <summary>
    ''' Alle toewijzingen; het venster toont die van het gekozen personeelslid.
    ''' </summary>
    Private Sub LaadToewijzingen()
        PMdtToewijzingen = New DataTable
        PMdb.GetData(" SELECT ID, PersoonID, EigendomID, EigenBijdragePeriode, EigenBijdrageBedrag, Uitleendatum, GeplandeInleverdatum, WerkelijkeInleverdatum, Omschrijving" _
                   & " FROM " & TabelToewijzingen & " ORDER BY Uitleendatum DESC", PMdtToewijzingen)
    End Sub

    Private Sub ToonToewijzingen()
        Dim iPersoonID As Integer = If(cmbPersoneel.SelectedValue Is Nothing, 0, CInt(cmbPersoneel.SelectedValue))
        PMdtToewijzingen.DefaultView.RowFilter = Filter(iPersoonID, chkAlleenLopend.IsChecked = True, Date.Today)
        dgToewijzingen.DataContext = PMdtToewijzingen.DefaultView
    End Sub

    ''' <summary>
    ''' Het filter op de toewijzingen: van één personeelslid, en desgewenst alleen de lopende (nog niet, of pas
    ''' vandaag of later ingeleverd).
    ''' </summary>
    Private Function Filter(iPersoonID As Integer, bAlleenLopend As Boolean, dVandaag As Date) As String
        Dim sFilter As String = "PersoonID=" & iPersoonID
        If bAlleenLopend Then sFilter &= " AND (WerkelijkeInleverdatum Is Null OR WerkelijkeInleverdatum>=#" & dVandaag.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#)"
        Return sFilter
    End Function

    ''' <summary>
    ''' Wat een toewijzing mist om te kunnen worden opgeslagen; "" als ze klopt.
    ''' </summary>
    Private Function ControleerToewijzing(row As DataRow) As String
        If row("EigendomID") Is DBNull.Value Then Return "Kies het bedrijfsmiddel."
        If row("Uitleendatum") Is DBNull.Value Then Return "Vul de uitleendatum in."
        For Each sKolom As String In {"GeplandeInleverdatum", "WerkelijkeInleverdatum"}
            If row(sKolom) IsNot DBNull.Value AndAlso CDate(row(sKolom)) < CDate(row("Uitleendatum")) Then Return "De inleverdatum ligt vóór de uitleendatum."
        Next
        Return ""
    End Function

    ''' <summary>
    ''' Schrijft de nieuwe, gewijzigde en verwijderde toewijzingen weg; False (en niets weggeschreven) zolang een
    ''' toewijzing niet klopt.
    ''' </summary>
    Private Function SlaToewijzingenOp() As Boolean
        For Each row As DataRow In PMdtToewijzingen.Rows
            If row.RowState = DataRowState.Added OrElse row.RowState = DataRowState.Modified Then
                Dim sFout As String = ControleerToewijzing(row)
                If sFout <> "" Then
                    PMmisc.msgBoxInfo(sFout, MessageBoxButton.OK, Me)
                    Return False
                End If
            End If
        Next
        Dim sVelden() As String = {"PersoonID", "EigendomID", "EigenBijdragePeriode", "EigenBijdrageBedrag", "Uitleendatum", "GeplandeInleverdatum", "WerkelijkeInleverdatum", "Omschrijving"}
        For Each row As DataRow In PMdtToewijzingen.Rows
            Select Case row.RowState
                Case DataRowState.Added
                    PMdb.InsertRecord(TabelToewijzingen, sVelden, sVelden.Select(Function(v) row(v)).ToArray())
                Case DataRowState.Modified
                    PMdb.UpdateRecords(TabelToewijzingen, sVelden, sVelden.Select(Function(v) row(v)).ToArray(), {"ID"}, {row("ID")})
                Case DataRowState.Deleted
                    PMdb.DeleteRecords(TabelToewijzingen, {"ID"}, {row("ID", DataRowVersion.Original)})
            End Select
        Next
        LaadToewijzingen()
        Return True
    End Function

    Private Sub cmbPersoneel_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        If PMdtToewijzingen IsNot Nothing Then ToonToewijzingen()
    End Sub

    Private Sub chkAlleenLopend_Click(sender As Object, e As RoutedEventArgs)
        ToonToewijzingen()
    End Sub

    Private Sub cmdNieuw_Click(sender As Object, e As RoutedEventArgs)
        If cmbPersoneel.SelectedValue Is Nothing Then Exit Sub
        Dim row As DataRow = PMdtToewijzingen.NewRow()
        row("PersoonID") = cmbPersoneel.SelectedValue
        row("Uitleendatum") = Date.Today
        PMdtToewijzingen.Rows.Add(row)
    End Sub

    Private Sub cmdVerwijderen_Click(sender As Object, e As RoutedEventArgs)
        Dim drv As DataRowView = TryCast(dgToewijzingen.SelectedItem, DataRowView)
        If drv IsNot Nothing Then drv.Row.Delete()
    End Sub

    Private Sub cmdOpslaan_Click(sender As Object, e As RoutedEventArgs)
        If SlaToewijzingenOp() Then ToonToewijzingen()
    End Sub

    Private Sub cmdBedrijfsmiddelen_Click(sender As Object, e As RoutedEventArgs)
        Dim form As New BusinessAssetsForm
        form.parentFormBedrijfseigendommenbeheer = Me
        Me.Opacity = 0.8
        form.ShowDialog()
        VulBedrijfsmiddelen()
    End Sub

    Private Sub cmdSluiten_Click(sender As Object, e As RoutedEventArgs)
        Close()
    End Sub

    ''' <summary>
    ''' Niet opgeslagen wijzigingen worden eerst aangeboden om op te slaan; bij het sluiten van het laatste venster
    ''' eindigt de module, zoals bij de andere vensters.
    ''' </summary>
    Private Sub frmToewijzingenBedrijfsmiddelen_Closing(sender As Object, e As CancelEventArgs)
        If PMdtToewijzingen IsNot Nothing AndAlso PMdtToewijzingen.GetChanges() IsNot Nothing Then
            Dim antwoord As Forms.DialogResult = PMmisc.msgBoxInfo("U hebt wijzigingen aangebracht die nog niet zijn opgeslagen. Wilt u deze eerst opslaan?", MessageBoxButton.YesNoCancel, Me)
            If antwoord = Forms.DialogResult.Cancel OrElse (antwoord = Forms.DialogResult.Yes AndAlso Not SlaToewijzingenOp()) Then
                e.Cancel = True
                Exit Sub
            End If
        End If
        If parentFormPersoneelsKaart IsNot Nothing AndAlso parentFormPersoneelsKaart.IsLoaded Then parentFormPersoneelsKaart.Opacity = 1
        App.app_iNumberOfOpenedWindows -= 1
        If App.app_iNumberOfOpenedWindows = 0 Then Process.GetCurrentProcess.Kill()
    End Sub

End Class
