Imports System.Data.OleDb

''' <summary>
''' Settings form: FillSel copies the shared settings held on TallanoMain into the controls, and
''' SaveIt writes the controls back to the "Algemeen" table and to those shared settings. Closing
''' the form runs SaveIt in a checking mode, so unsaved edits are offered for saving before the form
''' goes.
''' </summary>
Public Class frmInstel
    Dim result As DialogResult
    ''' <summary>
    ''' Adds the company name to the caption, then fills the controls. Any exception is shown with
    ''' its full text, and the form still opens.
    ''' </summary>
    Private Sub frmInstel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = Me.Text & " voor " & TallanoMain.pBedrijf
        Try
            Call FillSel()
            grpAfrond.Enabled = True
            grpMethode.Enabled = True

            ' When pInitG is True, the period and financial-year choices, and the default menu
            ' item, are locked for this session. Rounding and method stay editable.
            If TallanoMain.pInitG = True Then
                grpPeriode.Enabled = False
                mnuDefault2.Enabled = False
                chkBoekJaar.Enabled = False
                grpBoekJaar.Enabled = False
            End If
        Catch ex As Exception
            TallanoMain.Boodschap.Show(ex.ToString, "Fout opgetreden", MessageBoxButtons.OK)
        End Try
    End Sub

    ''' <summary>
    ''' Close goes through frmInstel_FormClosing, so it may still save, ask the user or be
    ''' cancelled.
    ''' </summary>
    Private Sub mnuQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' SaveIt shows its own messages, so its return code can be ignored here. The form stays open
    ''' either way.
    ''' </summary>
    Private Sub mnuSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSave2.Click, btnSave.Click
        SaveIt()
    End Sub

    ''' <summary>
    ''' Returns 0 when the settings were stored, 1 when the caller must stop (bad input, cancel or
    ''' failed update) and 2 when the user chose to leave without saving. frmInstel_FormClosing
    ''' cancels only on 1. With checkChanges, every new value is first compared with the value now
    ''' on TallanoMain, and the user is asked before anything is written.
    ''' </summary>
    Private Function SaveIt(Optional ByVal checkChanges As Boolean = False) As Integer
        Dim Row As DataRow
        Dim A As OleDbCommandBuilder
        Dim fout As Boolean = False
        ' Guards the CDbl conversion further down, so text such as "12a" never reaches it.
        If Not IsNumeric(txtMaxBedrag.Text) Then
            ' On closing the user may still stop without saving.
            If checkChanges Then
                ' Yes returns 2 so the form closes unsaved. No returns 1 so the form stays open
                ' for correction.
                If TallanoMain.Boodschap.Show("Het maximum bedrag is geen geldig getal, dus de wijzigingen kunnen niet worden bewaard." & Environment.NewLine & Environment.NewLine & "Wilt u stoppen zonder te bewaren?", "Bevestigen stoppen", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then Return 2
                Return 1
            End If
            TallanoMain.Boodschap.Show("Het maximum bedrag is geen geldig getal.", "Fout opgetreden", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return 1
        End If
        ' Before the first save (pInitI False), a detached new row with ID 2 is built and only
        ' added to the table after all checks pass. Once a save has succeeded, the row at index 1
        ' is edited in place.
        If Not TallanoMain.pInitI Then
            Row = TallanoMain.pGroep.Tables("Algemeen").NewRow
            Row("ID") = 2
        Else
            Row = TallanoMain.pGroep.Tables("Algemeen").Rows(1)
        End If
        ' When neither method button is checked, Methode keeps whatever value the row already had.
        If rbAfschrijf1.Checked Then Row("Methode") = "1" Else If rbAfschrijf3.Checked Then Row("Methode") = "2"
        ' Afwijking is always stored as True, matching FillSel, which always checks chkAfwijking.
        Row("Afwijking") = True
        If chkMelding.Checked Then Row("Meldingen") = True Else Row("Meldingen") = False
        If chkVA.Checked Then Row("VA") = True Else Row("VA") = False
        ' Dates are kept as "day-month" text, the form FillSel splits at the hyphen. A checked box
        ' means the calendar year. Otherwise the up-downs are joined, for example day 1 and month
        ' 7 give "1-7".
        If chkBoekJaar.Checked Then
            Row("Boekjaar") = True
            Row("BoekBegin") = "1-1"
            Row("BoekEind") = "31-12"
        Else
            Row("Boekjaar") = False
            Row("BoekBegin") = nudBeginDag.Value.ToString & "-" & nudBeginMnd.Value.ToString
            Row("BoekEind") = nudEindDag.Value.ToString & "-" & nudEindMnd.Value.ToString
        End If

        ' Button to period count: 13, 12, 4, or 1 for the last button. FillSel maps the same
        ' numbers back.
        If rbPeriode1.Checked Then
            Row("Periode") = 13
        ElseIf rbPeriode2.Checked Then
            Row("Periode") = 12
        ElseIf rbPeriode3.Checked Then
            Row("Periode") = 4
        Else
            Row("Periode") = 1
        End If

        ' For method "2", rbAfschrijf1_CheckedChanged has already forced rbCalc2, so Calculatie
        ' becomes "2".
        If rbCalc1.Checked Then Row("Calculatie") = "1" Else Row("Calculatie") = "2"
        If rbGroepeer1.Checked Then Row("Groepeer") = "1" Else Row("Groepeer") = "2"
        ' Rounding codes "0" to "3" come from their buttons. Any other state stores "4".
        If rbAfrond0.Checked Then
            Row("Afronding") = "0"
        ElseIf rbAfrond1.Checked Then
            Row("Afronding") = "1"
        ElseIf rbAfrond2.Checked Then
            Row("Afronding") = "2"
        ElseIf rbAfrond3.Checked Then
            Row("Afronding") = "3"
        Else
            Row("Afronding") = "4"
        End If

        If rbFormaat1.Checked Then
            Row("DocFormaat") = "1"
        ElseIf rbFormaat2.Checked Then
            Row("DocFormaat") = "2"
        ElseIf rbFormaat3.Checked Then
            Row("DocFormaat") = "3"
        Else
            Row("DocFormaat") = "4"
        End If

        ' Safe to convert only because of the IsNumeric check at the top. Both use the current
        ' culture.
        Row("MaxBedrag") = CDbl(txtMaxBedrag.Text)
        Row("BoekPeriode") = txtBoekPeriode.Text
        ' The password is stored upper-cased, so the change check below compares the upper-cased
        ' text.
        Row("Wachtwoord") = UCase(txtPass.Text)
        Row("Bedrijfsnaam") = txtNaam.Text

        ' Each difference adds a line to the message. The password is listed without its values.
        ' If nothing differs, no question is asked and the row is still written below.
        If checkChanges Then
            Dim message As String = "De volgende gegevens zijn veranderd:" & Environment.NewLine
            Dim somethingChanged As Boolean = False
            If Not TallanoMain.pMethode = Row("Methode") Then
                message &= Environment.NewLine & "- Methode (" & Row("Methode").ToString & " was " & TallanoMain.pMethode & ")"
                somethingChanged = True
            End If
            If Not TallanoMain.pAfwijking = Row("Afwijking") Then
                message &= Environment.NewLine & "- Afwijking (" & Row("Afwijking").ToString & " was " & TallanoMain.pAfwijking.ToString & ")"
                somethingChanged = True
            End If
            If Not TallanoMain.pPeriode = Row("Periode") Then
                message &= Environment.NewLine & "- Periode (" & Row("Periode").ToString & " was " & TallanoMain.pPeriode.ToString & ")"
                somethingChanged = True
            End If
            If Not TallanoMain.pCalc = Row("Calculatie") Then
                message &= Environment.NewLine & "- Calculatie (" & Row("Calculatie").ToString & " was " & TallanoMain.pCalc & ")"
                somethingChanged = True
            End If
            If Not TallanoMain.pGroepeer = Row("Groepeer") Then
                message &= Environment.NewLine & "- Groepeer (" & Row("Groepeer").ToString & " was " & TallanoMain.pGroepeer & ")"
                somethingChanged = True
            End If
            If Not TallanoMain.pAfrond = Row("Afronding") Then
                message &= Environment.NewLine & "- Afronding (" & Row("Afronding").ToString & " was " & TallanoMain.pAfrond & ")"
                somethingChanged = True
            End If
            If Not TallanoMain.pFormaat = Row("DocFormaat") Then
                message &= Environment.NewLine & "- DocFormaat (" & Row("DocFormaat").ToString & " was " & TallanoMain.pFormaat & ")"
                somethingChanged = True
            End If
            If Not TallanoMain.pMelding = Row("Meldingen") Then
                message &= Environment.NewLine & "- Meldingen (" & Row("Meldingen").ToString & " was " & TallanoMain.pMelding.ToString & ")"
                somethingChanged = True
            End If
            If Not TallanoMain.pPass = Row("Wachtwoord") Then
                message &= Environment.NewLine & "- Wachtwoord "
                somethingChanged = True
            End If
            If Not TallanoMain.pBoekperiode = Row("Boekperiode") Then
                message &= Environment.NewLine & "- X (" & Row("Boekperiode").ToString & " was " & TallanoMain.pBoekperiode & ")"
                somethingChanged = True
            End If
            ' The company name is compared with the text box itself, not with the row.
            If Not TallanoMain.pBedrijf = txtNaam.Text Then
                message &= Environment.NewLine & "- Naam bedrijf (" & txtNaam.Text & " was " & TallanoMain.pBedrijf & ")"
                somethingChanged = True
            End If
            If Not TallanoMain.pBoekjaar = Row("Boekjaar") Then
                message &= Environment.NewLine & "- Bedrijf (" & Row("Boekjaar").ToString & " was " & TallanoMain.pBoekjaar.ToString & ")"
                somethingChanged = True
            End If
            If Not TallanoMain.pBoekBegin = Row("Boekbegin") Then
                message &= Environment.NewLine & "- Boekbegin (" & Row("Boekbegin").ToString & " was " & TallanoMain.pBoekBegin & ")"
                somethingChanged = True
            End If
            If Not TallanoMain.pBoekEind = Row("Boekeind") Then
                message &= Environment.NewLine & "- Boekeind (" & Row("Boekeind").ToString & " was " & TallanoMain.pBoekEind & ")"
                somethingChanged = True
            End If
            If Not TallanoMain.pVA = Row("VA") Then
                message &= Environment.NewLine & "- Vervroegd afschrijven (" & Row("VA").ToString & " was " & TallanoMain.pVA.ToString & ")"
                somethingChanged = True
            End If
            If Not TallanoMain.pMaxBedrag = Row("MaxBedrag") Then
                message &= Environment.NewLine & "- MaxBedrag (" & Row("MaxBedrag").ToString & " was " & TallanoMain.pMaxBedrag & ")"
                somethingChanged = True
            End If

            If somethingChanged Then
                ' Cancel keeps the form open. No resets the controls from the unchanged shared
                ' values and returns 2. Yes falls through to the save.
                Dim result As DialogResult = TallanoMain.Boodschap.Show(message & Environment.NewLine & Environment.NewLine & "Wilt u eventuele wijzigingen bewaren?", "Bevestigen stoppen en bewaren", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                If result = DialogResult.Cancel Then
                    Return 1
                ElseIf result = DialogResult.No Then
                    Call FillSel()
                    Return 2
                End If
            End If
        End If

        ' Only now is a new row attached, so every earlier return leaves the table without it.
        If Not TallanoMain.pInitI Then TallanoMain.pGroep.Tables("Algemeen").Rows.Add(Row)
        Row.EndEdit()
        ' A fresh adapter is built for each save. The command builder derives the INSERT and
        ' UPDATE commands from this SELECT, so the select must keep returning the table's key
        ' column.
        TallanoMain.DA1 = New OleDbDataAdapter("Select * from algemeen", TallanoMain.Conn1)
        A = New OleDbCommandBuilder(TallanoMain.DA1)
        Try
            TallanoMain.DA1.Update(TallanoMain.pGroep, "Algemeen")
            ' AcceptChanges marks the rows unchanged, so the next Update sends only new edits.
            ' With pInitI True, later saves edit row 1 instead of adding another row.
            TallanoMain.pGroep.AcceptChanges()
            TallanoMain.pInitI = True
        Catch ex As System.Data.DBConcurrencyException
            TallanoMain.Boodschap.Show("Een ander proces of een andere gebruiker probeert dezelfde gegevens te wijzigen. Probeer het later nog een keer")
            fout = True
        Catch ex As System.Exception
            TallanoMain.Boodschap.Show("Fout opgetreden:" & Environment.NewLine & ex.ToString)
            fout = True
        End Try
        ' The builder and adapter are released after every attempt, whether it succeeded or
        ' failed.
        A.Dispose()
        TallanoMain.DA1.Dispose()
        If fout Then
            ' A row that was added for this attempt is taken out again, so the next try adds it
            ' afresh.
            If Not TallanoMain.pInitI Then TallanoMain.pGroep.Tables("Algemeen").Rows.Remove(Row)
            Return 1
        End If
        ' The settings take effect only once they are stored, so a failed save leaves them as
        ' they were and closing asks again.
        TallanoMain.pMethode = Row("Methode")
        TallanoMain.pAfwijking = Row("Afwijking")
        TallanoMain.pPeriode = Row("Periode")
        TallanoMain.pCalc = Row("Calculatie")
        TallanoMain.pGroepeer = Row("Groepeer")
        TallanoMain.pAfrond = Row("Afronding")
        TallanoMain.pFormaat = Row("DocFormaat")
        TallanoMain.pMelding = Row("Meldingen")
        TallanoMain.pPass = Row("Wachtwoord")
        TallanoMain.pBoekperiode = Row("Boekperiode")
        ' The company name lives only in the text box, not in the row's value read here. The new
        ' name shows in the caption from the next load.
        TallanoMain.pBedrijf = txtNaam.Text
        TallanoMain.pBoekjaar = Row("Boekjaar")
        TallanoMain.pBoekBegin = Row("Boekbegin")
        TallanoMain.pBoekEind = Row("Boekeind")
        TallanoMain.pVA = Row("VA")
        TallanoMain.pMaxBedrag = Row("MaxBedrag")
        ' The confirmation appears only when messages are enabled and the save came from a button,
        ' never while closing.
        If TallanoMain.pMelding And Not checkChanges Then TallanoMain.Boodschap.Show("De wijzigingen zijn bewaard.", "Bewaren wijzigingen", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Return 0
    End Function

    ''' <summary>
    ''' Method 1 enables the calculation choice and restores rbCalc1 from pCalc. If pCalc is not
    ''' "1", rbCalc1 is only unchecked, and SaveIt then stores "2" through its Else branch. Any
    ''' other method disables the choice and forces rbCalc2.
    ''' </summary>
    Private Sub rbAfschrijf1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbAfschrijf1.CheckedChanged
        If rbAfschrijf1.Checked Then
            grpCalc.Enabled = True
            rbCalc1.Checked = (TallanoMain.pCalc = "1")
        Else
            grpCalc.Enabled = False
            rbCalc2.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Reads a fresh copy of the table and takes its first row as the defaults. The values go only
    ''' into the shared settings and the controls. Nothing is written until a save or close stores
    ''' them in the settings row. MaxBedrag and the company name are not reset here.
    ''' </summary>
    Private Sub mnuDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDefault2.Click, btnDefault.Click
        Dim DA As OleDbDataAdapter
        Dim DS As DataSet
        Dim DR As DataRow
        DA = New OleDbDataAdapter("Select * from algemeen", TallanoMain.Conn1)
        DS = New DataSet
        DA.Fill(DS, "Algemeen")
        DR = DS.Tables("Algemeen").Rows(0)

        TallanoMain.pPeriode = DR("Periode")
        TallanoMain.pMethode = DR("Methode")
        ' Same rule as rbAfschrijf1_CheckedChanged: only method "1" keeps its own calculation
        ' choice.
        If DR("Methode") = "1" Then TallanoMain.pCalc = DR("Calculatie") Else TallanoMain.pCalc = "2"
        TallanoMain.pAfrond = DR("Afronding")
        TallanoMain.pGroepeer = DR("Groepeer")
        TallanoMain.pFormaat = DR("DocFormaat")
        TallanoMain.pAfwijking = DR("Afwijking")
        TallanoMain.pMelding = DR("Meldingen")
        TallanoMain.pVA = DR("VA")
        TallanoMain.pPass = DR("Wachtwoord")
        TallanoMain.pBoekperiode = DR("Boekperiode")
        TallanoMain.pBoekjaar = DR("Boekjaar")
        TallanoMain.pBoekBegin = DR("Boekbegin")
        TallanoMain.pBoekEind = DR("Boekeind")
        ' pInitG is checked only in frmInstel_Load, so a changed Status locks the controls only
        ' the next time the form opens.
        TallanoMain.pInitG = DR("Status")

        Call FillSel()
        TallanoMain.Boodschap.Show("Standaard instellingen zijn teruggezet.", "Standaard instellingen", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Copies the shared settings into the controls. It is used on load, after resetting defaults,
    ''' and when the user declines to save on close. Checking rbAfschrijf1 fires
    ''' rbAfschrijf1_CheckedChanged, and the explicit calculation settings that follow override it.
    ''' </summary>
    Private Sub FillSel()
        Select Case TallanoMain.pMethode
            Case "1"
                rbAfschrijf1.Checked = True
                grpCalc.Enabled = True
                If TallanoMain.pCalc = "1" Then
                    rbCalc1.Checked = True
                Else
                    rbCalc2.Checked = True
                End If
            Case "2"
                rbAfschrijf3.Checked = True
                grpCalc.Enabled = False
                rbCalc2.Checked = True
        End Select
        chkAfwijking.Checked = True
        If TallanoMain.pMelding Then
            chkMelding.Checked = True
        Else
            chkMelding.Checked = False
        End If
        If TallanoMain.pVA Then
            chkVA.Checked = True
        Else
            chkVA.Checked = False
        End If

        If TallanoMain.pBoekjaar Then
            chkBoekJaar.Checked = True
        Else
            chkBoekJaar.Checked = False
        End If

        ' A period other than 13, 12, 4 or 1 leaves the period buttons as they were.
        Select Case TallanoMain.pPeriode
            Case 13
                rbPeriode1.Checked = True
            Case 12
                rbPeriode2.Checked = True
            Case 4
                rbPeriode3.Checked = True
            Case 1
                rbPeriode4.Checked = True
        End Select

        Select Case TallanoMain.pAfrond
            Case "0"
                rbAfrond0.Checked = True
            Case "1"
                rbAfrond1.Checked = True
            Case "2"
                rbAfrond2.Checked = True
            Case "3"
                rbAfrond3.Checked = True
            Case "4"
                rbAfrond4.Checked = True
        End Select
        If TallanoMain.pGroepeer = "1" Then rbGroepeer1.Checked = True Else rbGroepeer2.Checked = True

        Select Case TallanoMain.pFormaat
            Case 1
                rbFormaat1.Checked = True
            Case 2
                rbFormaat2.Checked = True
            Case 3
                rbFormaat3.Checked = True
            Case 4
                rbFormaat4.Checked = True
        End Select

        txtPass.Text = TallanoMain.pPass
        txtMaxBedrag.Text = TallanoMain.pMaxBedrag
        txtBoekPeriode.Text = TallanoMain.pBoekperiode
        txtNaam.Text = TallanoMain.pBedrijf

        ' Mid is 1-based and IndexOf is 0-based. For "31-12", IndexOf gives 2, so Mid(s, 1, 2) is
        ' "31" and Mid(s, 4) is "12". A value without a hyphen makes IndexOf return -1, which Mid
        ' rejects as a length.
        nudBeginDag.Value = CInt(Mid(TallanoMain.pBoekBegin, 1, TallanoMain.pBoekBegin.IndexOf("-")))
        nudBeginMnd.Value = CInt(Mid(TallanoMain.pBoekBegin, TallanoMain.pBoekBegin.IndexOf("-") + 2))
        nudEindDag.Value = CInt(Mid(TallanoMain.pBoekEind, 1, TallanoMain.pBoekEind.IndexOf("-")))
        nudEindMnd.Value = CInt(Mid(TallanoMain.pBoekEind, TallanoMain.pBoekEind.IndexOf("-") + 2))

        ' Hides the custom dates for a calendar year, the same rule chkBoekJaar_CheckedChanged
        ' applies.
        If TallanoMain.pBoekjaar Then
            grpBoekJaar.Visible = False
        Else
            grpBoekJaar.Visible = True
        End If
    End Sub

    Private Sub chkBoekJaar_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBoekJaar.CheckedChanged
        If chkBoekJaar.Checked Then
            grpBoekJaar.Visible = False
        Else
            grpBoekJaar.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Caps the start day at the length of the chosen month in the current year, so February allows
    ''' 29 only in a leap year. For example, day 31 with month changed to 4 becomes 30. The value is
    ''' lowered before the Maximum.
    ''' </summary>
    Private Sub nudBeginMnd_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBeginMnd.ValueChanged
        If DateTime.DaysInMonth(DateTime.Now.Year, Convert.ToInt32(nudBeginMnd.Value)) < nudBeginDag.Value Then
            nudBeginDag.Value = DateTime.DaysInMonth(DateTime.Now.Year, Convert.ToInt32(nudBeginMnd.Value))
        End If
        nudBeginDag.Maximum = DateTime.DaysInMonth(DateTime.Now.Year, Convert.ToInt32(nudBeginMnd.Value))
    End Sub

    ''' <summary>
    ''' Same clamping as the start date, applied to the end day.
    ''' </summary>
    Private Sub nudEindMnd_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudEindMnd.ValueChanged
        If DateTime.DaysInMonth(DateTime.Now.Year, Convert.ToInt32(nudEindMnd.Value)) < nudEindDag.Value Then
            nudEindDag.Value = DateTime.DaysInMonth(DateTime.Now.Year, Convert.ToInt32(nudEindMnd.Value))
        End If
        nudEindDag.Maximum = DateTime.DaysInMonth(DateTime.Now.Year, Convert.ToInt32(nudEindMnd.Value))
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        ' The help file is looked up in the Help folder under the program's start folder.
        Help.ShowHelp(Me, Application.StartupPath & "\Help\GaldaRio Help.chm")
    End Sub

    ''' <summary>
    ''' Only return code 1 (stop, invalid input or a failed save) keeps the form open. Both 0 and 2
    ''' let it close.
    ''' </summary>
    Private Sub frmInstel_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If SaveIt(checkChanges:=True) = 1 Then
            e.Cancel = True
        End If
    End Sub
End Class
