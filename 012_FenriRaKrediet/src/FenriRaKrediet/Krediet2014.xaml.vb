Imports BRANODEX.Maintenance.Views.PersonenCombobox
Imports BRANODEX.Maintenance.Views.OrganizationalUnits
Imports System.Data
Imports FenriRaKrediet.WebServiceSBR
Imports BRANODEX.Maintenance.Views

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow2
    Inherits System.Windows.Window

    Private Sub cmdBalansVerwerkenResultaat_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)


        ' An empty result field means there is nothing to process, so the click then changes
        ' nothing.
        Dim sResult As String = Me.txtResultForTheYear.Text
        If sResult <> "" Then
            Dim txtbox As System.Windows.Controls.TextBox = Nothing
            ' The result goes to retained earnings only for these two legal forms, matched by
            ' exact text. Any other value, including an empty one, sends it to the equity of
            ' natural persons.
            If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
                txtbox = Me.txtEquityBusinessNaturalPersons
            Else
                txtbox = Me.txtRetainedEarnings
            End If
            ' If the equity text cannot be converted to a number, for example an empty equity field,
            ' the equity field is overwritten with the result text as it stands. The result field
            ' is then cleared, so a second click does nothing. A result that cannot be converted
            ' while the equity is a number leaves both fields as they are.
            Try
                Dim dEigenVermogen As Double = CDbl(txtbox.Text)
                Dim dResultaat As Double = CDbl(sResult)
                ' For example, equity "1000" and result "250" give "1250", formatted with the
                ' current culture.
                txtbox.Text = (dEigenVermogen + dResultaat).ToString
                Me.txtResultForTheYear.Text = ""
            Catch ex As Exception
                If IsNumeric(txtbox.Text) Then
                    Return
                End If
                txtbox.Text = sResult
                Me.txtResultForTheYear.Text = ""
            End Try
        End If

    End Sub

    Private Sub cmbBalanceSheetBeforeAfterAppropriationResults_SelectionChanged(sender As System.Object, e As System.Windows.Controls.SelectionChangedEventArgs)

        Dim visibility As System.Windows.Visibility = Windows.Visibility.Hidden
        ' Any other selection, including none, hides the button. Hidden still reserves its layout
        ' space.
        If Me.cmbBalanceSheetBeforeAfterAppropriationResults.SelectedValue = "Na" Then
            visibility = Windows.Visibility.Visible
        End If
        Me.cmdBalansVerwerkenResultaat.Visibility = visibility

    End Sub
    ''' <summary>
    ''' Starts the status lookup on a new thread and returns at once, so HasStatus500 is set later,
    ''' or not at all.
    ''' </summary>
    Private Sub CheckStatus500()

        ' Alleen controleren als er een actieve rapportage is.
        If iActieveRapportage = 0 Then
            Return
        End If

        ' Alleen controleren als het gecontroleerd en verzonden is.
        If Not bGecontroleerd Or Not bVerzonden Then
            Return
        End If

        ' Only failures to create or start the thread are caught here. Exceptions inside
        ' SetSBRStatus500 happen on the new thread.
        Try

            ' IsBackground is left False, so this thread keeps the process alive until the web
            ' service call returns.
            Dim hThreadNumbers As New System.Threading.Thread(AddressOf SetSBRStatus500)
            hThreadNumbers.Start()

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Runs on the worker thread. It needs at least one row in virtualPMdtAlgemeen and two period
    ''' dates that convert to Date.
    ''' </summary>
    Private Sub SetSBRStatus500()

        Dim ws As New WebServiceSBR.WebServicesSBRSoapClient
        Try
            Dim authentication As WebServiceSBR.Authenticate = New WebServiceSBR.Authenticate
            With authentication
                .EMail = "sbrwebapp@service.example"
                .Password = "<PASSWORD>"
                .Licentie = "<LICENSE>"
                .IsChecked = True
            End With

            ' Haal de waarden op die we nodig hebben.
            Dim rowCurrentRecord As DataRow = Me.virtualPMdtAlgemeen.Rows(0)
            Dim kvknummer As String = HaalKvknummer()
            Dim dDateStart As Date = rowCurrentRecord.Item("StartDateForFinancialPeriod")
            Dim dDateEnd As Date = rowCurrentRecord.Item("EndDateForFinancialPeriod")

            ' The Alle default is never sent. If the text does not parse (case-sensitive), no request
            ' is made and HasStatus500 keeps its previous value.
            Dim eBerichtSoortSBRManager As BerichtSoort = BerichtSoort.Alle
            If [Enum].TryParse(sBerichtsoortSBRManager, eBerichtSoortSBRManager) Then

                Dim bResult As Boolean = False

                ' Haal de status op.
                Try
                    ' A failed call also returns early, so HasStatus500 is not reset to False.
                    bResult = ws.GetStatusPeriodeAanlevering( _
                                    authentication, kvknummer, eBerichtSoortSBRManager, _
                                    iRapportageJaar, dDateStart, dDateEnd)
                Catch ex As Exception
                    ' De status kon niet worden opgehaald.
                    Return
                End Try

                ' Zet de variabele die de status500 aangeeft.
                HasStatus500 = bResult

            End If
        Finally
            Try
                ws.Close()
            Catch ex As Exception
                ws.Abort()
            End Try
        End Try

    End Sub

End Class
End Namespace
