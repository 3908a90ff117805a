' Shows one asset's depreciation schedule in a ReportViewer, with one row per year and one column
' per period. The caller sets the asset row (pAf1), the asset ID, the method text and whether
' mutations are included. The Load event then builds the report once, and each radio button that
' becomes checked rebuilds it for the business-economic, fiscal or accelerated basis. LoadReport
' gets the period lines from TallanoMain and folds them into staat13 rows, then collects header
' values into report parameters, optionally scales every amount, and hands both to a newly created
' viewer.
Imports System.ComponentModel
Imports BRANODEX.Services
Imports PM.Base
Imports Microsoft.Reporting.WinForms

Public Class frmTabel
    Private mTabel As DataSet
    Private mCalc As DataSet
    ''' <summary>
    ''' Holds the staat13 table that LoadReport clears and refills on every run and binds to the
    ''' report as its only data source.
    ''' </summary>
    Private tmpTabel As dsTabel = New dsTabel
    Private tmpMut As dsTabel = New dsTabel
    Private mMethode As String
    Private mStartPer As Integer
    Private mJaar As Integer
    Private mActID As Integer
    Private mMutatie As Boolean
    Private mAf1 As DataRow
    Private AfTotaal As Double
    ''' <summary>
    ''' Set by LoadReport to the first depreciation line's starting book value plus its acquisition
    ''' amount, for the chosen basis.
    ''' </summary>
    Private nBoekStart As Double
    ''' <summary>
    ''' Residual value for the report header: LoadReport reads it from the asset row, adds
    ''' residual-value mutations, then rounds and scales it.
    ''' </summary>
    Private Restwaarde As Double

    ''' <summary>
    ''' Stays True until the first LoadReport in the Load handler has finished, so the radio
    ''' handlers ignore check changes made while the form is being set up.
    ''' </summary>
    Private startingUp As Boolean = True

    ''' <summary>
    ''' Returns def when obj is DBNull and obj itself otherwise; both are untyped, so the caller
    ''' converts the result.
    ''' </summary>
    Private Function SetField(ByVal obj, ByVal def)
        If IsDbNull(obj) Then
            SetField = def
        Else
            SetField = obj
        End If
    End Function

    ''' <summary>
    ''' Rebuilds the whole report for the checked basis: it builds the yearly rows, computes the
    ''' header values, scales them by TallanoMain.pAfrond and replaces the viewer. It reads pAF1,
    ''' pActID, pMutatie and pMethode, so these must be set before the form loads.
    ''' </summary>
    Private Sub LoadReport()
        Dim tmp As Double = 0, tmpRow As DataRow = Nothing
        Dim tmpBE, tmpVA, tmpFisc As Boolean
        Dim Afschrijfdata As TallanoMain.afschrijfRegel()
        Dim EindeBtcl As Date
        ' tmpAF1, pAF1 and mAF1 all refer to the same DataRow, so the zero-fills below change the
        ' caller's row as well.
        Dim tmpAF1 As DataRow = pAF1

        Dim atblMut As DataTable = Nothing

        If pMutatie Then
            atblMut = New DataTable
            ' Mutations are fetched in date order for this asset. If the query returns no rows,
            ' atblMut stays Nothing, so DepreciationTable gets no mutations and the Mutaties
            ' header total stays 0.
            If TallanoMain.GetData("SELECT * FROM Mutatie WHERE TallanoID = " & pActID.ToString & " ORDER BY MutDat ASC", atblMut) <= 0 Then
                atblMut.Dispose()
                atblMut = Nothing
            End If
        End If
        tmpBE = False
        tmpVA = False
        tmpFisc = False
        If rbVA.Checked Then
            tmpVA = True
        End If
        If rbFiscaal.Checked Then
            tmpFisc = True
        End If
        If rbBE.Checked Then
            tmpBE = True
        End If

        ' Only the VA flag is passed on. Later, every test that is not tmpBE uses the fiscal
        ' fields, so the accelerated view shows fiscal amounts, book values, residual value and
        ' periods taken from this table.
        Afschrijfdata = TallanoMain.DepreciationTable(tmpAF1, atblMut, tmpVA)
        ' Without a disposal date, the end is Date.MaxValue, so the year check in the loop never
        ' stops it early.
        If IsDbNull(pAF1("AfvoerDatum")) Then
            EindeBtcl = Date.MaxValue
        Else
            EindeBtcl = pAF1("AfvoerDatum")
        End If
        tmpTabel.Tables("staat13").Clear()
        ' DBNull residual values are written back as 0 so the Double assignments below cannot fail
        ' on DBNull.
        If IsDbNull(mAF1("Restwaarde")) Then
            mAF1("Restwaarde") = 0
        End If
        If IsDbNull(mAF1("RestwaardeFiscaal")) Then
            mAF1("RestwaardeFiscaal") = 0
        End If
        If tmpBE Then
            Restwaarde = mAF1("Restwaarde")
            nBoekStart = Afschrijfdata(1).BoekwaardeStartBE + Afschrijfdata(1).BedragAanschafBE
        Else
            Restwaarde = mAF1("RestwaardeFiscaal")
            nBoekStart = Afschrijfdata(1).BoekwaardeStartFisc + Afschrijfdata(1).BedragAanschafFisc
        End If
        Dim Jaar, Per, t As Integer
        t = 0
        Dim nextRec As Boolean = True
        ' Index 0 is skipped; entry 1 is the first period line and also supplies the starting book
        ' value above.
        For Jaar = 1 To Afschrijfdata.Length - 1
            t = Afschrijfdata(Jaar).StartDatum.Year
            Per = TallanoMain.GetPeriodOfDate(Afschrijfdata(Jaar).StartDatum)
            ' With 13 periods, a period 1 that starts in December belongs to the next book year. A
            ' line starting in December of year N with Per = 1 is therefore labelled N+1.
            If Per = 1 And Afschrijfdata(Jaar).StartDatum.Month = 12 And TallanoMain.pPeriode = 13 Then
                t = t + 1
            End If 'abn maandafsluiting naar volgend jaar

            ' A period 1 line always opens a new yearly row. nextRec also starts True, so the
            ' first line opens a row even when it is not period 1.
            If Per = 1 Then
                nextRec = True
            End If
            If Afschrijfdata(Jaar).StartDatum.Year > EindeBtcl.Year Then
                Exit For
            Else
                If nextRec Then
                    If Jaar > 1 Then
                        ' The finished row is added only when at least one of its 13 period
                        ' columns is positive, so years with no depreciation in any period are
                        ' left off the report.
                        If Not (tmpRow("Col1") <= 0 And tmpRow("Col2") <= 0 And tmpRow("Col3") <= 0 And tmpRow("Col4") <= 0 And tmpRow("Col5") <= 0 And tmpRow("Col6") <= 0 And tmpRow("Col7") <= 0 And tmpRow("Col8") <= 0 And tmpRow("Col9") <= 0 And tmpRow("Col10") <= 0 And tmpRow("Col11") <= 0 And tmpRow("Col12") <= 0 And tmpRow("Col13") <= 0) Then
                            tmpTabel.Tables("staat13").Rows.Add(tmpRow)
                        End If
                    End If
                    ' Every new row starts at zero in all columns, so periods with no line show 0
                    ' instead of DBNull.
                    tmpRow = tmpTabel.Tables("staat13").NewRow
                    For Z As Integer = 1 To 13
                        Dim naam As String
                        naam = "Col" & Z.ToString
                        tmpRow(naam) = Math.Round(0, 2)
                    Next
                    tmpRow("Totaal") = Math.Round(0, 2)
                    tmpRow("Boekwaarde") = Math.Round(0, 2)
                    tmpRow("Jaar") = t
                    tmpRow("Mutatie") = 0
                End If

                If tmpBE Then
                    ' The line's period picks the column, Totaal adds up the rounded amounts of
                    ' the year, and Boekwaarde is overwritten each time, so it ends as the book
                    ' value after the year's last line.
                    tmpRow("Col" & Per.ToString) = Math.Round(Afschrijfdata(Jaar).BedragBE, 2)
                    tmpRow("Totaal") += Math.Round(Afschrijfdata(Jaar).BedragBE, 2)
                    tmpRow("Boekwaarde") = Math.Round(Afschrijfdata(Jaar).BoekwaardeEindBE, 2)
                Else
                    tmpRow("Col" & Per.ToString) = Math.Round(Afschrijfdata(Jaar).BedragFisc, 2)
                    tmpRow("Totaal") += Math.Round(Afschrijfdata(Jaar).BedragFisc, 2)
                    tmpRow("Boekwaarde") = Math.Round(Afschrijfdata(Jaar).BoekwaardeEindFisc, 2)
                End If
                nextRec = False
            End If
        Next
        ' The last row is never closed by a following period 1, so it is checked and added here
        ' with the same all-zero rule.
        If tmpRow IsNot Nothing AndAlso Not (tmpRow("Col1") <= 0 And tmpRow("Col2") <= 0 And tmpRow("Col3") <= 0 And tmpRow("Col4") <= 0 And tmpRow("Col5") <= 0 And tmpRow("Col6") <= 0 And tmpRow("Col7") <= 0 And tmpRow("Col8") <= 0 And tmpRow("Col9") <= 0 And tmpRow("Col10") <= 0 And tmpRow("Col11") <= 0 And tmpRow("Col12") <= 0 And tmpRow("Col13") <= 0) Then
            tmpTabel.Tables("staat13").Rows.Add(tmpRow)
        End If

        ' Stel titels, etc in
        Dim rptParam As List(Of ReportParameter) = New List(Of ReportParameter)

        ' With mutations, the title names the basis only. Without them, it is marked as the
        ' original (oorspronkelijk) schedule.
        If pMutatie Then
            If tmpBE Then
                rptParam.Add(New ReportParameter("Titel", "Afschrijfstaat bedrijfseconomisch"))
            End If
            If tmpFisc Then
                rptParam.Add(New ReportParameter("Titel", "Afschrijfstaat Fiscaal"))
            End If
            If tmpVA Then
                rptParam.Add(New ReportParameter("Titel", "Afschrijfstaat vervroegd"))
            End If
        Else
            If tmpBE Then
                rptParam.Add(New ReportParameter("Titel", "Afschrijfstaat oorspronkelijk bedrijfseconomisch"))
            End If
            If tmpFisc Then
                rptParam.Add(New ReportParameter("Titel", "Afschrijfstaat oorspronkelijk Fiscaal"))
            End If
            If tmpVA Then
                rptParam.Add(New ReportParameter("Titel", "Afschrijfstaat oorspronkelijk vervroegd"))
            End If
        End If

        Dim Perc As Double = Math.Round(mAF1("Percentage"), 2)
        Dim Einddatum As Date = tmpAF1("Einddatum")
        Dim Herinv As String = "n.v.t."
        Dim nHerinv As Double = 0
        Dim nPeriodes As Integer
        ' The business-economic basis keeps the general percentage and end date and shows no
        ' reinvestment. Fiscal and accelerated take the fiscal percentage, periods, residual value
        ' and end date, plus the reinvestment amount.
        If tmpBE Then
            nPeriodes = tmpAF1("Periodes")
            Restwaarde = Math.Round(tmpAF1("Restwaarde"), 2)
        Else
            nPeriodes = tmpAF1("PeriodesFiscaal")
            Perc = tmpAF1("PercentageFiscaal")
            Restwaarde = Math.Round(tmpAF1("RestwaardeFiscaal"), 2)
            Herinv = ""
            nHerinv = Math.Round(tmpAF1("Herinvestering"), 2)
            Einddatum = tmpAF1("EindDatumFiscaal")
        End If
        Dim strAfschriften As String = pMethode
        ' For method 4, the method text gets BWInvoer appended in currency format.
        If tmpAF1("Methode") = 4 Then
            strAfschriften = strAfschriften & " ( " & Format(tmpAF1("BWInvoer"), "c") & ")"
        End If

        Dim nWOZ As Double = 0.0
        Dim nEigenGebruik As Boolean = True
        ' Only group 3 gets a WOZ value. Its Eigengebruik parameter is the reverse of the row's
        ' EigenGebruik column, and every other group sends True.
        If tmpAF1("GroepCode") = 3 Then 'onroerendgoed
            nWOZ = tmpAF1("WOZ")
            If tmpAF1("EigenGebruik") = False Then
                nEigenGebruik = True
            Else
                nEigenGebruik = False
            End If
        End If

        'parameters instellen

        'Afschrijfstaat
        If Not (atblMut Is Nothing) And pMutatie Then
            ' Only mutations flagged for the shown basis count toward the Mutaties total.
            ' Residual-value adjustments also raise Restwaarde, and on the fiscal side WOZ
            ' adjustments raise nWOZ. Example: fiscal mutations of 500 and 200, with the 200
            ' flagged as a residual adjustment, give tmp = 700 and Restwaarde + 200.
            For Each tRow As DataRow In atblMut.Rows
                If tmpBE Then
                    If tRow("BedrijfsEconomisch") Then
                        tmp += tRow("Bedrag")
                        If tRow("RestwaardeAanpassing") Then
                            Restwaarde += tRow("Bedrag")
                        End If
                    End If
                Else
                    If tRow("Fiscaal") Then
                        tmp += tRow("Bedrag")
                        If tRow("RestwaardeAanpassing") Then
                            Restwaarde += tRow("Bedrag")
                        End If
                        If tRow("WOZAanpassing") Then
                            nWOZ += tRow("Bedrag")
                        End If
                    End If
                End If
            Next
        Else
            tmp = 0
        End If

        Dim nAanschafwaarde As Double = Math.Round(tmpAF1("Aanschafwaarde"), 2)
        Dim nInitAfschrijving As Double = Math.Round(tmpAF1("InitAfschrijving"), 2)
        ' The balance is acquisition value minus initial depreciation minus reinvestment. For
        ' example, 10000 − 1000 − 2000 = 7000. On the business-economic basis the reinvestment is
        ' 0.
        Dim nSaldoAanschaf As Double = Math.Round(tmpAF1("Aanschafwaarde") - tmpAF1("InitAfschrijving") - nHerinv, 2)
        tmp = Math.Round(tmp, 2)
        nHerinv = Math.Round(nHerinv, 2)
        Restwaarde = Math.Round(Restwaarde, 2)
        nWOZ = Math.Round(nWOZ, 2)

        'rekenen in duizendtallen

        Dim afrond As Integer = 1
        Dim FormatStr As String = "###,###,###,##0.00"
        ' A pAfrond of 1 keeps two decimals and leaves amounts unscaled. Other values drop the
        ' decimals and divide by 1, 1000, 100000 or 1000000 for 0, 2, 3 and 4; any other value
        ' divides by 1. With pAfrond = 2, a column of 12345.67 becomes Math.Round(12.34567, 0) =
        ' 12.
        If Not (TallanoMain.pAfrond = 1) Then
            FormatStr = "###,###,###,##0"
            Select Case TallanoMain.pAfrond
                Case Is = 0
                    afrond = 1
                Case Is = 2
                    afrond = 1000
                Case Is = 3
                    afrond = 100000
                Case Is = 4
                    afrond = 1000000
            End Select

            For Each oldRow As dsTabel.Staat13Row In CType(tmpTabel.Tables("Staat13"), dsTabel.Staat13DataTable)
                'foutmelding invoering 12 period (geen maandafsluiting)
                On Error Resume Next
                ' Because the error handler is active here, a failing assignment on one column is
                ' skipped and the remaining columns and totals are still scaled.
                oldRow.Col1 = Math.Round((oldRow.Col1 / afrond), 0)
                oldRow.Col2 = Math.Round((oldRow.Col2 / afrond), 0)
                oldRow.Col3 = Math.Round((oldRow.Col3 / afrond), 0)
                oldRow.Col4 = Math.Round((oldRow.Col4 / afrond), 0)
                oldRow.Col5 = Math.Round((oldRow.Col5 / afrond), 0)
                oldRow.Col6 = Math.Round((oldRow.Col6 / afrond), 0)
                oldRow.Col7 = Math.Round((oldRow.Col7 / afrond), 0)
                oldRow.Col8 = Math.Round((oldRow.Col8 / afrond), 0)
                oldRow.Col9 = Math.Round((oldRow.Col9 / afrond), 0)
                oldRow.Col10 = Math.Round((oldRow.Col10 / afrond), 0)
                oldRow.Col11 = Math.Round((oldRow.Col11 / afrond), 0)
                oldRow.Col12 = Math.Round((oldRow.Col12 / afrond), 0)
                oldRow.Col13 = Math.Round((oldRow.Col13 / afrond), 0)
                oldRow.Totaal = Math.Round((oldRow.Totaal / afrond), 0)
                oldRow.Boekwaarde = Math.Round((oldRow.Boekwaarde / afrond), 0)
                oldRow.Mutatie = Math.Round((oldRow.Mutatie / afrond), 0)
                ' end foutmelding
                On Error GoTo 0

            Next
            'end foutmelding
            nAanschafwaarde = Math.Round((nAanschafwaarde / afrond), 0)
            ' The header amounts are divided by the same factor so they match the scaled table.
            nInitAfschrijving = Math.Round((nInitAfschrijving / afrond), 0)
            nSaldoAanschaf = Math.Round((nSaldoAanschaf / afrond), 0)
            tmp = Math.Round((tmp / afrond), 0)
            nHerinv = Math.Round((nHerinv / afrond), 0)
            Restwaarde = Math.Round((Restwaarde / afrond), 0)
            nWOZ = Math.Round((nWOZ / afrond), 0)
        End If
        Dim Afvoerreden As String = "-"
        Dim Afvoerdatum As String = "-"

        ' Shows the in-use date and the end date of the chosen basis, with the end date marked as
        ' an estimate.
        Dim nDateTxt As String = tmpAF1("Datumingebruik") + " / " + Einddatum + " (geschat)"

        ' verzamel afvoerinformatie
        If Not IsDBNull(tmpAF1("Afgevoerd")) Then
            ' Disposal details are filled in only when Afgevoerd is True; otherwise both stay "-".
            ' A sale amount is appended to the disposal date in currency format.
            If tmpAF1("Afgevoerd") = True Then
                If Not (IsDBNull(tmpAF1("AfvoerReden"))) Then
                    Afvoerreden = tmpAF1("AfvoerReden")
                End If
                If Not (IsDBNull(tmpAF1("AfvoerDatum"))) Then
                    Afvoerdatum = tmpAF1("AfvoerDatum")
                End If
                If Not (IsDBNull(tmpAF1("VerkoopBedrag"))) Then
                    Afvoerdatum &= " / " & CDbl(tmpAF1("VerkoopBedrag")).ToString("c")
                End If
            End If
        End If

        rptParam.Add(New ReportParameter("SubTitel", tmpAF1("Code").ToString & " -" & tmpAF1("Omschrijving").ToString))
        rptParam.Add(New ReportParameter("Methode", strAfschriften))
        rptParam.Add(New ReportParameter("AfschrijfPercentage", (Format(Perc, "Standard") & "%")))
        rptParam.Add(New ReportParameter("AantalPerioden", nPeriodes.ToString))
        rptParam.Add(New ReportParameter("AanschafWaarde", nAanschafwaarde.ToString))
        rptParam.Add(New ReportParameter("InitAfschrijving", nInitAfschrijving.ToString))
        rptParam.Add(New ReportParameter("SaldoAanschaf", nSaldoAanschaf.ToString))
        rptParam.Add(New ReportParameter("DatumAanschaf", nDateTxt))
        ' The mutation total is rounded again to a whole number here, whatever the scaling
        ' setting.
        rptParam.Add(New ReportParameter("Mutaties", CStr(Math.Round(tmp))))
        rptParam.Add(New ReportParameter("Herinvestering", CStr(nHerinv)))
        rptParam.Add(New ReportParameter("HerinvestNVT", Herinv))
        rptParam.Add(New ReportParameter("Restwaarde", CStr(Restwaarde)))
        rptParam.Add(New ReportParameter("WOZWaarde", CStr(nWOZ)))
        rptParam.Add(New ReportParameter("Eigengebruik", CStr(nEigenGebruik)))
        rptParam.Add(New ReportParameter("GetalFormat", FormatStr))
        rptParam.Add(New ReportParameter("Voet", TallanoMain.pBedrijf))
        rptParam.Add(New ReportParameter("Afvoerreden", Afvoerreden))
        rptParam.Add(New ReportParameter("Afvoerdatum", Afvoerdatum))
        ' The old viewer is taken out of Panel8 and disposed, and a new one is built. Each run
        ' therefore starts with an empty DataSources collection, and the single data source added
        ' below does not pile up over repeated reloads.
        If ReportViewer1 IsNot Nothing Then
            Panel8.Controls.Remove(ReportViewer1)
            ReportViewer1.Dispose()
        End If
        ReportViewer1 = New Microsoft.Reporting.WinForms.ReportViewer
        Me.ReportViewer1.BorderStyle = BorderStyle.None
        Me.ReportViewer1.BackColor = Color.FromArgb(235, 240, 249)

        ReportViewer1.ForeColor = Color.FromArgb(1, 107, 203)
        Me.ReportViewer1.Dock = DockStyle.Fill
        Me.ReportViewer1.Name = "ReportViewer1"
        Me.ReportViewer1.Padding = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.ReportViewer1.TabIndex = 12
        Me.ReportViewer1.Dock = DockStyle.Fill
        Me.ReportViewer1.Visible = True

        Me.ReportViewer1.LocalReport.DisplayName = "Afschrijfstaat"
        ' The name must match the dataset name in the report definition; the table is tmpTabel's
        ' staat13, just refilled.
        Me.ReportViewer1.LocalReport.DataSources.Add(New ReportDataSource("dsTabel_Staat13", tmpTabel.Tables("Staat13")))

        ' Stel periode af!
        Select Case TallanoMain.pPeriode
            ' The layout follows the number of periods per year: yearly, quarterly, 12 or 13
            ' periods. For any other value, no report definition is assigned.
            Case Is = 1
                Me.ReportViewer1.LocalReport.ReportEmbeddedResource = "GaldaRio.rvAfschrStaatJaar.rdlc"
            Case Is = 4
                Me.ReportViewer1.LocalReport.ReportEmbeddedResource = "GaldaRio.rvAfschrStaatKwartaal.rdlc"
            Case Is = 12
                Me.ReportViewer1.LocalReport.ReportEmbeddedResource = "GaldaRio.rvAfschrStaat12Per.rdlc"
            Case Is = 13
                Me.ReportViewer1.LocalReport.ReportEmbeddedResource = "GaldaRio.rvAfschrStaat13Per.rdlc"
        End Select

        On Error Resume Next

        ' Errors from SetParameters are caught here. If one occurs, the messages and Data entries
        ' of the exception and its inner exception are joined into one text and shown through
        ' TallanoMain.Boodschap; the viewer is still added and refreshed afterwards.
        Me.ReportViewer1.LocalReport.SetParameters(rptParam)

        If Err.Number Then
            Dim ex As Exception = Err.GetException()
            Dim msg = ex.Message & Environment.NewLine
            Dim d As DictionaryEntry
            For Each d In ex.Data
                msg += Chr(8) + d.Key + " => " + d.Value + Environment.NewLine
            Next d
            msg &= "The inner exeption is:" & Environment.NewLine
            msg &= ex.InnerException.Message & Environment.NewLine
            For Each d In ex.InnerException.Data
                msg += Chr(8) + d.Key + " => " + d.Value + Environment.NewLine
            Next d
            TallanoMain.Boodschap.Show(msg)
        End If
        On Error GoTo 0

        Me.ReportViewer1.SetDisplayMode(Microsoft.Reporting.WinForms.DisplayMode.Normal)
        Panel8.Controls.Add(Me.ReportViewer1)

        Me.ReportViewer1.LocalReport.Refresh()
        Me.ReportViewer1.RefreshReport()
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' The initial report is built before startingUp is cleared, so radio changes made during
    ''' loading do not start extra builds.
    ''' </summary>
    Private Sub frmTabel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadReport()
        startingUp = False
    End Sub
    Public Property pJaar() As Integer
        Get
            Return mJaar
        End Get
        Set(ByVal Value As Integer)
            mJaar = Value
        End Set
    End Property

    Public Property pMethode() As String
        Get
            Return mMethode
        End Get
        Set(ByVal Value As String)
            mMethode = Value
        End Set
    End Property
    Public Property pActID() As Integer
        Get
            Return mActID
        End Get
        Set(ByVal Value As Integer)
            mActID = Value
        End Set
    End Property
    Public Property pStartPer() As Integer
        Get
            Return mStartPer
        End Get
        Set(ByVal Value As Integer)
            mStartPer = Value
        End Set
    End Property
    Public Property pMutatie() As Boolean
        Get
            Return mMutatie
        End Get
        Set(ByVal Value As Boolean)
            mMutatie = Value
        End Set
    End Property
    ''' <summary>
    ''' The value is stored as a plain DataSet, and the getter converts it back to dsTabel1.
    ''' </summary>
    Public Property pTabel() As dsTabel1
        Get
            Return mTabel
        End Get
        Set(ByVal Value As dsTabel1)
            mTabel = Value
        End Set
    End Property
    Public Property pCalc() As dsAfschrijf
        Get
            Return mCalc
        End Get
        Set(ByVal Value As dsAfschrijf)
            mCalc = Value
        End Set
    End Property

    ''' <summary>
    ''' The asset's data row, which LoadReport reads for all header values and into which it writes
    ''' zero residual values.
    ''' </summary>
    Public Property pAf1() As DataRow
        Get
            Return mAf1
        End Get
        Set(ByVal Value As DataRow)
            mAf1 = Value
        End Set
    End Property
    Private Sub mnuQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub

    ''' <summary>
    ''' CheckedChanged fires on both the button being unchecked and the one being checked. Reacting
    ''' only to the checked button gives one rebuild per switch.
    ''' </summary>
    Private Sub rbBE_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbBE.CheckedChanged
        If Not startingUp Then
            If rbBE.Checked Then
                LoadReport()
            End If
        End If
    End Sub
    Private Sub rbFiscaal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbFiscaal.CheckedChanged
        If Not startingUp Then
            If rbFiscaal.Checked Then
                LoadReport()
            End If
        End If
    End Sub

    Private Sub rbVA_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbVA.CheckedChanged
        If Not startingUp Then
            If rbVA.Checked Then
                LoadReport()
            End If
        End If
    End Sub
End Class
