Imports System.IO
Imports System.Reflection
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word

Partial Public Class PersoneelsOverzichtenWindow

    ''' <summary>
    ''' De aangevinkte personeelsleden, met alle kolommen van de lijst, naar Excel.
    ''' </summary>
    Private Sub MaakExcelBestand()
        Call New clsFuncties().Create__Excel_Stream(clsFuncties.GeselecteerdPersoneel(PMdtPersoneelTab1))
    End Sub

    ''' <summary>
    ''' Het MailMerge-bronbestand met de aangevinkte personeelsleden, daarna desgewenst een nieuw MailMerge-document in Word.
    ''' </summary>
    Private Sub MaakPersoneelsLijstMailMerge()
        MaakMailMerge(clsFuncties.GeselecteerdPersoneel(PMdtPersoneelTab1), "PM-MailMerge.csv")
    End Sub

    ''' <summary>
    ''' Als MaakPersoneelsLijstMailMerge, met een regel per kind van de aangevinkte personeelsleden.
    ''' </summary>
    Private Sub MaakKinderLijstMailMerge()
        Dim dtKinderen As New DataTable
        PMdb.GetData(" SELECT * FROM tblKinderen ORDER BY PersoonID, GeboortedatumKind", dtKinderen)
        MaakMailMerge(clsFuncties.KinderenVanSelectie(dtKinderen, PMdtPersoneelTab1), "PM-MailMergeKinderenPersoneel.csv")
    End Sub

    ''' <summary>
    ''' Zet het bronbestand in de map "PM Excel" naast de module (anders naast de module zelf) en maakt op verzoek een
    ''' nieuw MailMerge-document in Word dat dit bestand als gegevensbron heeft.
    ''' </summary>
    Private Sub MaakMailMerge(dt As DataTable, sBestandsnaam As String)
        Me.Cursor = System.Windows.Input.Cursors.Wait
        System.Windows.Input.Mouse.OverrideCursor = Me.Cursor
        Try
            Dim sMap As String = Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location)
            If Directory.Exists(Path.Combine(sMap, "PM Excel")) Then sMap = Path.Combine(sMap, "PM Excel")
            Dim sBestand As String = Path.Combine(sMap, sBestandsnaam)
            clsFuncties.SchrijfMailMergeBron(dt, sBestand)

            Me.Cursor = System.Windows.Input.Cursors.Arrow
            System.Windows.Input.Mouse.OverrideCursor = Nothing
            If PMmisc.msgBoxInfo("Uw csv-bronbestand is aangemaakt op de locatie:" & Environment.NewLine & Environment.NewLine & "'" & sBestand & "'." & Environment.NewLine & Environment.NewLine & "Wilt u dat de applicatie een nieuw MailMerge-document voor u aanmaakt?", MessageBoxButton.YesNo, Me) = Forms.DialogResult.No Then Exit Sub

            Dim MyWord As New Word.Application
            Dim MyDoc As Word.Document = MyWord.Documents.Add()
            MyWord.Visible = True
            MyDoc.MailMerge.MainDocumentType = WdMailMergeMainDocType.wdFormLetters
            MyDoc.MailMerge.OpenDataSource(sBestand)
            MyWord.Selection.HomeKey(WdUnits.wdStory, WdMovementType.wdMove)
            MyWord.NormalTemplate.Saved = True
        Catch ex As System.Exception
            PMmisc.msgBoxError("Er is een fout opgetreden bij het aanmaken van het MailMerge-bestand!" & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
        Finally
            Me.Cursor = System.Windows.Input.Cursors.Arrow
            System.Windows.Input.Mouse.OverrideCursor = Nothing
        End Try
    End Sub

End Class
