' Gates the release-10 database conversion behind a key that is derived from the current local
' date and typed into txtSleutel. The generate button shows today's key. The run button first
' compares the latest week with registered hours against the latest blocked week, and asks for
' confirmation if the hours run further. It then runs ConvertDBnaar10 only when the entered key
' matches. Two further handlers open help pages in the default browser.
Imports System.Windows
Imports System.Windows.Input
Imports BRANODEX.Collections
Partial Public Class Release10StartWindow
    Dim PMmisc As New BRANODEX.Miscelaneous
    Dim PMCheckDB As New ClsCheckDB

    Private Sub frmRelease10Startscherm_ContentRendered(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Focus is set once the content is rendered, so the user can type the key straight away.
        Me.txtSleutel.Focus()
    End Sub

    Private Sub cmdGenereerSleutel_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        ' Both this handler and cmdUitvoeren_Click call BepaalSleutel, so the shown key matches
        ' the entered key only on the same calendar day of the local clock.
        Dim sSleutel As String = Me.BepaalSleutel
        PMmisc.msgBoxInfo(sSleutel, MessageBoxButton.OK, Me)
    End Sub

    Private Function BepaalSleutel() As String
        Dim iDag As Integer = Date.Now.Day
        Dim iMaand As Integer = Date.Now.Month
        Dim iJaar As Integer = Date.Now.Year
        ' The arithmetic runs in Integer before being widened to Int64. Each day yields a
        ' different value from day, month and year.
        Dim lgetal As Int64 = iMaand * iJaar * iDag + iDag - iJaar - iMaand
        Return lgetal.ToString
    End Function

    Private Sub cmdUitvoeren_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        Me.Cursor = Cursors.Wait
        System.Windows.Input.Mouse.OverrideCursor = Nothing

        'check, if there are weeks declared in tblUren, but not in tblWekenBlokkeren
        'If that is the case, then warn user
        Dim sSQL As String
        ' Each row is encoded as the year followed by the week padded to two digits, so week 7
        ' becomes "07" while week 12 stays "12". With equal-length years, the string MAX then
        ' orders the same as year-then-week. Only rows with Geblokkeerd nonzero count.
        sSQL = " SELECT MAX(CONVERT(Varchar, tblWekenBlokkeren.[Jaar]) + CASE WHEN LEN(CONVERT(Varchar, tblWekenBlokkeren.[Week]))=1 THEN '0' +  CONVERT(Varchar, tblWekenBlokkeren.[Week]) ELSE  CONVERT(Varchar, tblWekenBlokkeren.[Week]) END) AS MaxBlokkadeWeek FROM tblWekenBlokkeren WHERE tblWekenBlokkeren.Geblokkeerd<>0"
        ' Stays 0 when the table is empty or the MAX is NULL, so any registered hours then trigger
        ' the warning.
        Dim iMaxWeekBlokkade As Integer = 0
        Dim iMaxWeekUren As Integer = 0
        Dim OdbcConnectionString As String = BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString

        Dim db As New BRANODEX.DataBase(OdbcConnectionString)
        Dim tblTmp As DataTable = New DataTable
        db.GetData(sSQL, tblTmp)

        If tblTmp.Rows.Count > 0 Then
            For Each row As DataRow In tblTmp.Rows
                If row.Item("MaxBlokkadeWeek") IsNot DBNull.Value Then
                    ' The padded year-week string is converted to a number so it can be compared
                    ' with the hours week.
                    iMaxWeekBlokkade = CInt(row.Item("MaxBlokkadeWeek"))
                End If
            Next
        End If

        ' Uses the same year-week encoding as the blocked query, but with no filter, so it finds
        ' the latest week in which hours were entered.
        sSQL = " SELECT MAX( CONVERT(Varchar, tblUrenPerDag.[Jaar]) + CASE WHEN LEN(CONVERT(Varchar, tblUrenPerDag.[Week]))=1 THEN '0' +  CONVERT(Varchar, tblUrenPerDag.[Week]) ELSE  CONVERT(Varchar, tblUrenPerDag.[Week]) END) AS MaxInvoerweek FROM tblUrenPerDag"
        tblTmp = New DataTable
        db.GetData(sSQL, tblTmp)
        If tblTmp.Rows.Count > 0 Then
            For Each row As DataRow In tblTmp.Rows
                If row.Item("MaxInvoerweek") IsNot DBNull.Value Then
                    iMaxWeekUren = CInt(row.Item("MaxInvoerweek"))
                End If
            Next
        End If

        ' A later hours week than the last blocked week means some registered hours fall in
        ' unblocked weeks.
        If iMaxWeekBlokkade < iMaxWeekUren Then
            ' The arrow cursor is restored before the dialog so the user can answer it.
            Me.Cursor = Cursors.Arrow
            System.Windows.Input.Mouse.OverrideCursor = Nothing
            Dim sTxt As String = "Er zijn directe uren geregegistreerd waarvan de overeenkomende week/weken NIET zijn geblokkeerd!" & System.Environment.NewLine & System.Environment.NewLine &
                                                             "De laatst geblokkeerde week: " & iMaxWeekBlokkade.ToString & System.Environment.NewLine & System.Environment.NewLine &
                                                             "De week waarin de laatst geregistreerde directe uren zijn geregistreerd: " & iMaxWeekUren.ToString & System.Environment.NewLine & System.Environment.NewLine &
                                                             "Mogelijk zijn dit 'oude' registraties die niet (meer) voor u van belang zijn. In dat geval kunt u deze waarschuwing negeren. Houd er wel rekening mee, dat de urenregistraties uit niet-geblokkeerde weken tijdens de conversie definitief worden verwijderd. U kunt dit niet ongedaan maken, tenzij u een RESTORE doet van een eerdere database-back-up." & System.Environment.NewLine & System.Environment.NewLine &
                                                             "Wilt u de uren wél behouden, breek dan deze conversie af (klik op 'Nee') en blokkeer eerst alle weken met urenregistraties in BRANODEX-Record. " & System.Environment.NewLine & System.Environment.NewLine &
                                                             "Weet u zeker dat u door wilt gaan met de conversie?"

            ' Only an explicit No aborts; any other result continues to the key check.
            Dim iMsgBoxResult As System.Windows.Forms.DialogResult = PMmisc.msgBoxInfo(sTxt, MessageBoxButton.YesNo, Nothing)
            If iMsgBoxResult = System.Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If


        ' Surrounding spaces in the entered key are ignored. On a match the conversion runs and
        ' the handler returns before the error path.
        If BepaalSleutel() = Me.txtSleutel.Text.Trim Then
            Me.PMCheckDB.ConvertDBnaar10()
            Return
        End If

        Me.Cursor = Cursors.Arrow
        System.Windows.Input.Mouse.OverrideCursor = Nothing
        ' Reached only when the key does not match today's value.
        PMmisc.msgBoxError("Incorrecte sleutelinvoer! De upgrade kan niet worden uitgevoerd.", Nothing, Me)

    End Sub


    Private Sub TextBlock_MouseLeftButtonDown(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        Me.Cursor = Cursors.Wait
        System.Windows.Input.Mouse.OverrideCursor = Nothing

        Try
            ' Failures are swallowed so that a missing browser does not interrupt the window.
            System.Diagnostics.Process.Start("https://help.vendor.example/installation/release10/")
        Catch ex As Exception
            'Catch exception if something goes wrong. Not important to interupt the opening of the
            'installer. Eventually user will open browser and go to the URL provided in the Home page
        End Try

        Me.Cursor = Cursors.Arrow
        System.Windows.Input.Mouse.OverrideCursor = Nothing

    End Sub

    Private Sub Hyperlink_RequestNavigate(ByVal sender As Object, ByVal e As System.Windows.Navigation.RequestNavigateEventArgs)
        ' Opening the absolute URI lets the shell choose the default handler. Setting Handled to
        ' true stops any further navigation of the request.
        System.Diagnostics.Process.Start(New System.Diagnostics.ProcessStartInfo(e.Uri.AbsoluteUri))
        e.Handled = True
    End Sub
End Class
