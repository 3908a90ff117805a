' Validates the export settings entered on the invoice export window and, after an export, stamps
' the exported invoices with the newest export batch. Each Check function reads one setting held
' in the window's fields (sDagboekcode, sBestandsnaam, PMdtBTWCodes and others) and returns False
' on the first problem it finds. It reports that problem by passing a message number to
' OnvolledigIngevoerd, which shows the text and moves focus to the control at fault. The file also
' handles the invoice list's context menu, the help command and closing the window.
Imports System.Windows
Imports System.Windows.Controls
Imports PM.PMsystem

Partial Public Class InvoiceExportWindow
    Inherits Window

    ' Verwerkingsprocedures (PRIVATE) --------------------------------------------------------------------------------------------------------
    Private Sub SetFactuurMarkers()
        ' Set to Now up front, so the date is still Now if the lookup below fails before assigning
        ' it.
        Dim dteExportDatum As DateTime = Now
        Dim colValues As Collections.Hashtable
        Dim colCriteria As Collections.Hashtable

        Try
            ' Takes the highest id in tblExportBatch, that is the newest batch row at the time of
            ' the call. If it is 42, every invoice below gets ExportBatchID 42 and that row's
            ' DateTime.
            iBatchID = CLng(PMdb.GetMax("id", "tblExportBatch"))
            dteExportDatum = CDate(PMdb.GetValue("DateTime", "tblExportBatch", "id=" & iBatchID, Now))
        Catch ex As Exception
            ' Any failure in either lookup leaves batch 0 and keeps the date from the declaration.
            iBatchID = 0
        End Try

        colValues = New Collections.Hashtable
        colCriteria = New Collections.Hashtable

        ' The criteria table is built once and only its Factuurnummer value changes per row, so
        ' each update hits just that invoice.
        colCriteria.Add("Factuurnummer", "")
        colValues.Add("ExportDatum", dteExportDatum)
        colValues.Add("ExportBatchID", iBatchID)

        virtualPMdtFacturen.Select("")
        ' Each invoice row in the export set gets the same date and batch id written to its
        ' tblFacturen record.
        For Each row As DataRow In virtualPMdtFacturen.Select("")
            colCriteria("Factuurnummer") = row("Factuurnummer").ToString
            PMdb.UpdateRecords("tblFacturen", colValues, colCriteria)
        Next
    End Sub

    ' Ganalyseerde controle routine(s) (PRIVATE) -----------------------------------------------------------------------------------------------------------------------

    ' BTWcodes controleren:
    Private Function CheckBTW(Optional ByVal bNumeriekVerplicht As Boolean = False, _
                              Optional ByVal iMaxLengteBTWcode As Integer = 0) As Boolean
        ' True unless a row fails. Exit Try leaves the loop at the first bad row, so only one
        ' message is shown.
        Dim ret As Boolean = True
        Dim sInhoudBTW As String = ""

        Try
            For Each row As DataRow In PMdtBTWCodes.Rows
                ' Checks only the second column of each VAT row; an empty code is reported first.
                sInhoudBTW = row.Item(1).ToString
                If sInhoudBTW = "" Then
                    OnvolledigIngevoerd(10, lvwTab2BTW)
                    ret = False
                    Exit Try
                ElseIf iMaxLengteBTWcode <> 0 And Len(sInhoudBTW) > iMaxLengteBTWcode Then
                    OnvolledigIngevoerd(11, lvwTab2BTW, iMaxLengteBTWcode)
                    ret = False
                    Exit Try
                ElseIf bNumeriekVerplicht And Not IsNumeric(sInhoudBTW) Then
                    OnvolledigIngevoerd(12, lvwTab2BTW)
                    ret = False
                    Exit Try
                End If
            Next
        Finally
        End Try
        Return ret
    End Function
    ' Bestandsnaam controleren:
    Private Function CheckInvoerBestandsnaam() As Boolean
        Dim ret As Boolean
        ' Splitting on commas gives exactly the ten characters that message 7 lists. The comma is
        ' the separator, so it is not among them. Because the dot is banned, the name cannot carry
        ' an extension.
        Dim arrILL As String() = Split("\,/,:,*,?,"",<,>,|,.", ",")
        Dim i As Integer

        ret = True
        ' An empty name fails without scanning the characters.
        If sBestandsnaam = "" Then
            ret = False
        Else
            For i = 0 To arrILL.Length - 1
                ' Stops at the first forbidden character found; one hit is enough to reject the
                ' name.
                If InStr(sBestandsnaam, arrILL(i)) > 0 Then ret = False : Exit For
            Next i
        End If
        ' One message covers both an empty name and a bad character.
        If ret = False Then OnvolledigIngevoerd(7, txtTab2Bestandsnaam)
        Return ret
    End Function

    ' Map waar export in geplaatst moet worden:
    Private Function CheckInvoerPadExport() As Boolean
        Dim ret As Boolean

        ret = True
        If sPadExport = "" Then
            OnvolledigIngevoerd(8, txtTab2PadExport)
            ret = False
        End If
        Return ret
    End Function

    ' Dagboekcode controleren:
    Private Function CheckInvoerDagboekcode() As Boolean
        Dim ret As Boolean

        ret = True
        If sDagboekcode = "" Then
            OnvolledigIngevoerd(1, txtTab2Dagboekcode)
            ret = False
        End If
        Return ret
    End Function

    ' Dagboekcode lengte controleren:
    Private Function CheckInvoerDagboekcodeLengte(ByVal iMaxLengte As Integer) As Boolean
        Dim ret As Boolean

        ret = True
        ' Only the length is checked here; whether the code is present is the job of
        ' CheckInvoerDagboekcode.
        If Len(sDagboekcode) > iMaxLengte Then
            OnvolledigIngevoerd(5, txtTab2Dagboekcode, iMaxLengte)
            ret = False
        End If
        Return ret
    End Function

    ' Dagboeknummer numerieke waarde controleren:
    Private Function CheckInvoerDagboeknummer() As Boolean
        Dim ret As Boolean

        ret = True
        ' Needs a value that IsNumeric accepts. Length is checked separately by
        ' CheckInvoerDagboeknummerLengte.
        If sDagboeknummer = "" Or Not IsNumeric(sDagboeknummer) Then
            OnvolledigIngevoerd(2, txtTab2Dagboeknummer)
            ret = False
        End If
        Return ret
    End Function

    ' Dagboeknummer lengte controleren:
    Private Function CheckInvoerDagboeknummerLengte(ByVal iMaxLengte As Integer) As Boolean
        Dim ret As Boolean

        ret = True
        If Len(sDagboeknummer) > iMaxLengte Then
            OnvolledigIngevoerd(3, txtTab2Dagboeknummer, iMaxLengte)
            ret = False
        End If
        Return ret
    End Function

    ' Vervaltermijn numerieke term controleren:
    Private Function CheckInvoerVervaltermijn() As Boolean
        Dim ret As Boolean

        ret = True
        If sVervaltermijn = "" Or Not IsNumeric(sVervaltermijn) Then
            OnvolledigIngevoerd(4, txtTab2Vervaltermijn)
            ret = False
        End If
        Return ret
    End Function

    ' Boekjaar en -periode controleren:
    Private Function CheckInvoerBoekPeriode(Optional ByVal bSkipJaar As Boolean = False) As Boolean
        Dim ret As Boolean = True

        ' When the booking period comes per invoice, nothing is checked and the result is True.
        If Not bBoekperiodePerFactuur Then
            ' The year must be four numeric characters unless bSkipJaar is set. Because of ElseIf,
            ' the period is checked only when the year passes or is skipped. Both cases use
            ' message 6, but focus goes to the field that failed.
            If Not bSkipJaar And (sBoekjaar = "" Or Not IsNumeric(sBoekjaar) Or Not sBoekjaar.Length = 4) Then
                OnvolledigIngevoerd(6, txtTab2Boekjaar)
                ret = False
            ElseIf sBoekperiode = "" Or Not IsNumeric(sBoekperiode) Then
                OnvolledigIngevoerd(6, txtTab2Boekperiode)
                ret = False
            End If
        End If
        Return ret
    End Function

    ' Importeur lengte controleren:
    Private Function CheckInvoerImporteurLengte(ByVal iMaxLengte As Integer) As Boolean
        Dim ret As Boolean

        ret = True
        If Len(sImporteur) > iMaxLengte Then
            OnvolledigIngevoerd(9, txtTab2Importeur, iMaxLengte)
            ret = False
        End If
        Return ret
    End Function

    ' Administratiecode lengte controleren:
    Private Function CheckInvoerAdministratiecodeLengte(ByVal iMaxLengte As Integer) As Boolean
        Dim ret As Boolean

        ret = True
        If Len(sAdministratiecode) > iMaxLengte Then
            OnvolledigIngevoerd(13, txtTab2Administratiecode, iMaxLengte)
            ret = False
        End If
        Return ret
    End Function


    ''' <summary>
    ''' iMaxPosities is used only in the length messages (3, 5, 9, 11 and 13). Any number not listed
    ''' falls through to the generic invalid-value text.
    ''' </summary>
    Private Sub OnvolledigIngevoerd(ByVal iErr As Integer, ByVal ctrl As Control, Optional ByVal iMaxPosities As Integer = 0)
        Dim strError As String = ""

        Select Case iErr
            Case -1
                strError = "U dient eerst een financieel pakket te selecteren uit de lijst."
            Case 1
                strError = "U dient een dagboekcode in te vullen."
            Case 2
                strError = "U dient een numeriek dagboeknummer in te vullen."
            Case 3
                strError = "Het dagboeknummer dat u heeft ingevoerd is te lang." & _
                            Environment.NewLine & Environment.NewLine & _
                            "Maximaal aantal karakters: " & iMaxPosities.ToString & ""
            Case 4
                strError = "U dient een numerieke vervaltermijn in te vullen."
            Case 5
                strError = "De dagboekcode die u heeft ingevoerd is te lang." & _
                            Environment.NewLine & Environment.NewLine & _
                            "Maximaal aantal karakters: " & iMaxPosities.ToString & ""
            Case 6
                strError = "U dient de boekperiode en het boekjaar (jjjj) in te vullen (beide numeriek)."
            Case 7
                strError = "U dient een geldige bestandsnaam in te vullen zonder extensie." & _
                            Environment.NewLine & Environment.NewLine & _
                            "De volgende 10 tekens zijn niet toegestaan:" & _
                            Environment.NewLine & Environment.NewLine & _
                            "\ / : * ? "" < > | ."
            Case 8
                strError = "U dient een exportmap aan te geven."
            Case 9
                strError = "De importeur die u heeft ingevoerd is te lang." & _
                            Environment.NewLine & Environment.NewLine & _
                            "Maximaal aantal karakters: " & iMaxPosities.ToString & ""
            Case 10
                strError = "U dient achter ieder BTW-percentage een BTW-code in te voeren."
            Case 11
                strError = "De BTW-codes die u heeft ingevoerd zijn te lang." & _
                            Environment.NewLine & Environment.NewLine & _
                            "Maximaal aantal karakters: " & iMaxPosities.ToString & ""
            Case 12
                strError = "De BTW-codes dienen numeriek te zijn. Dit is niet overal het geval."
            Case 13
                strError = "De administratiecode die u heeft ingevoerd is te lang." & _
                            Environment.NewLine & Environment.NewLine & _
                            "Maximaal aantal karakters: " & iMaxPosities.ToString & ""
            Case Else
                strError = "U heeft een ongeldige waarde ingevoerd."
        End Select
        ' SetCursor is called with False before the error box and True after it.
        PMmisc.SetCursor(Me, False)
        PMmisc.msgBoxError(strError, "", Me)
        PMmisc.SetCursor(Me, True)
        ' Moves focus to the field that failed so the user can correct it straight away.
        ctrl.Focus()
    End Sub

    Private Sub PopupFactuur_MouseLeave(ByVal sender As Object, ByVal e As System.Windows.Input.MouseEventArgs)
        PopupFactuur.IsOpen = False
    End Sub

    Private Sub mnuNietGeexporteerd_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        ' Continues only if the user answers Yes to the warning that the reset cannot be undone
        ' except by exporting again.
        If PMmisc.Question("U staat op het punt de status van de geselecteerde factuur in de database te wijzigen naar 'Niet geëxporteerd'." & _
                    Environment.NewLine & Environment.NewLine & _
                    "U kunt deze actie achteraf niet meer ongedaan maken, tenzij u de factuur opnieuw exporteert." & _
                    Environment.NewLine & Environment.NewLine & _
                    "Wilt u doorgaan?", MessageBoxButton.YesNo, Me) = MessageBoxResult.Yes Then
            Try
                Dim drFacturen As DataRow = PMmisc.GetSelectedDataRowFromListView(lvwTab1FacturenLijst)
                Dim valuesToReset As Collections.Hashtable = New Collections.Hashtable
                Dim valuesToSelect As Collections.Hashtable = New Collections.Hashtable

                valuesToReset.Add("Geexporteerd", False)
                ' Matches the header record on the FaktuurNr of the row selected in the list.
                valuesToSelect("FaktuurNr") = CLng(drFacturen("FaktuurNr"))

                ' A negative result from UpdateRecords is turned into an exception, so the catch
                ' shows the database error text and the local row is left unchanged.
                If PMdb.UpdateRecords("tblFakturenKop", valuesToReset, valuesToSelect) < 0 Then Throw New Exception(PMdb.GetErrorText(1))

                ' Updates the row already in the list so it shows the new status without
                ' reloading.
                drFacturen("Geexporteerd") = False
                drFacturen("ExportJN") = True
            Catch ex As Exception
                PMmisc.msgBoxError(ex.Message, "", Me)
            End Try
        End If

    End Sub

    Private Sub mnuKlantGegevens_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        Dim sKlantCode As String = ""

        ' Uses the GroupItem column only when the customer box is checked and the customer-number
        ' box is not; every other case uses VariabelItem1. An unchecked or unset box counts as not
        ' checked.
        If chkTab1Klant.IsChecked Then
            If chkKlantNr.IsChecked Then
                sKlantCode = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwTab1FacturenLijst), "VariabelItem1").ToString
            Else
                sKlantCode = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwTab1FacturenLijst), "GroupItem").ToString
            End If
        Else
            sKlantCode = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwTab1FacturenLijst), "VariabelItem1").ToString
        End If
        ' With no code found, no customer dialog opens.
        If sKlantCode <> "" Then
            ' Opens the customer details dialog modally, searching on the code found above.
            Dim pmKlantInfo As New BRANODEX.frmRelatieInfo
            pmKlantInfo.pub_sZoekcode = sKlantCode
            pmKlantInfo.ShowDialog()
        End If

    End Sub

    Private Sub mnuSetCustomIndex_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        PMmisc.SetCursor(Me, True)
        ' The column order is stored under the assembly name and this window's name, so the two
        ' Ophalen calls below read the same key.
        PMlvwCustomizeColumns.WegschrijvenListViewCustomizedColumnOrder(My.Application.Info.AssemblyName, Me.Name, lvwTab1FacturenLijst)
        PMmisc.SetCursor(Me, False)
    End Sub
    Private Sub mnuShowDefaultIndex_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        PMlvwCustomizeColumns.OphalenListViewDefaultColumnOrder(My.Application.Info.AssemblyName, Me.Name, lvwTab1FacturenLijst)
    End Sub
    Private Sub mnuShowCustomizedIndex_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        PMlvwCustomizeColumns.OphalenListViewCustomizedColumnOrder(My.Application.Info.AssemblyName, Me.Name, lvwTab1FacturenLijst)
    End Sub

    ' -------------------------- 

    Private Sub frmHelp()
        PMmisc.PM_ShowHelp("https://help.example/handleidingen/export_facturen.pdf")
    End Sub

    ' F1 (ApplicationCommands.Help of the view) opens the manual.
    Private Sub OpenHelpFile(sender As Object, e As Input.ExecutedRoutedEventArgs)
        frmHelp()
    End Sub

    Private Sub CommandBinding_CanExecute(sender As Object, e As Input.CanExecuteRoutedEventArgs)
        ' Always True, so the help command is available at all times.
        e.CanExecute = True
    End Sub

    ' Close huidig formulier:
    Private Sub frmClose()
        Me.Close()
    End Sub

End Class
