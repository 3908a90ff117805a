' Shows a local report of the period bookings for one booking year and period, reading Groep,
' SubGroep and Periodeboeking rows over Conn1 into one dsPeriode1 dataset. When the caller has set
' pBoekjaar and pBkPer before the form loads, Load fills and renders that period at once.
' Otherwise Load fills a combo box with booked periods, and the selection handler renders
' whichever one is chosen. Both paths compute the same derived totals and replace group codes with
' their lookup values before binding the table to the embedded report. The Groep and SubGroep
' tables are filled once in Load and reused by every later selection.
Imports Microsoft.Reporting.WinForms

Public Class frmBoekPeriode

    Dim mBoekjaar As Integer
    Dim mBoekPeriode As Integer
    ''' <summary>
    ''' Reassigned for each query, so only the adapter of the most recent query is kept.
    ''' </summary>
    Dim daBoeking As OleDb.OleDbDataAdapter
    ''' <summary>
    ''' Shared by Load and the selection handler; the selection handler depends on the Groep and
    ''' SubGroep tables that Load fills.
    ''' </summary>
    Dim dsBoekPer As dsPeriode1
    Private SQL1 As String

    Private Sub frmBoekPer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Rows.Find below searches these tables by primary key, so they must be filled before any
        ' Periodeboeking row is processed.
        daBoeking = New OleDb.OleDbDataAdapter("SELECT * FROM Groep", Conn1)
        dsBoekPer = New dsPeriode1
        'gelijk vullen van dataset voor cascading vanuit Periodeboeking
        daBoeking.Fill(dsBoekPer, "Groep")
        daBoeking = New OleDb.OleDbDataAdapter("SELECT * FROM Subgroep", Conn1)
        daBoeking.Fill(dsBoekPer, "SubGroep")

        ' Both values must be positive. If either is left at its default of zero, Load builds the
        ' period picker instead of the report.
        If pBoekjaar > 0 And pBkPer > 0 Then
            SQL1 = "SELECT * FROM Periodeboeking WHERE Boekjaar = " & pBoekjaar & " AND Periode = " & pBkPer
            daBoeking = New OleDb.OleDbDataAdapter(SQL1, Conn1)
            daBoeking.Fill(dsBoekPer, "Periodeboeking")

            For Each rPeriodeBoek As DataRow In dsBoekPer.Tables("Periodeboeking").Rows
                ' TOT2 and TOT3 both read TOT1, so TOT1 must be computed first. For example, AWTBJ
                ' 1000, INVBJ 200 and AWDES 150 give TOT1 1050, and THERIN 50 then gives TOT2
                ' 1100.
                rPeriodeBoek("AFSBJ1") = rPeriodeBoek("AWDES") - rPeriodeBoek("CADES")
                rPeriodeBoek("TOT1") = rPeriodeBoek("AWTBJ") + rPeriodeBoek("INVBJ") - rPeriodeBoek("AWDES")
                rPeriodeBoek("TOT2") = rPeriodeBoek("TOT1") + rPeriodeBoek("THERIN")
                rPeriodeBoek("TOT3") = rPeriodeBoek("TOT1") + rPeriodeBoek("CUHM") + rPeriodeBoek("THMBJ") + rPeriodeBoek("TCADES") - rPeriodeBoek("CUMAFS")
                ' The original codes are copied aside before Groep and SubGroep are overwritten
                ' with lookup values. The SGRP key is also built from the codes before that
                ' overwrite.
                rPeriodeBoek("GroepCode") = rPeriodeBoek("Groep")
                rPeriodeBoek("SubGroepCode") = rPeriodeBoek("SubGroep")
                ' Find on a composite key takes its values in key-column order, here SubGroep
                ' first and then Groep.
                Dim SGRP() As Object = {rPeriodeBoek("SubGroep"), rPeriodeBoek("Groep")}
                rPeriodeBoek("Groep") = dsBoekPer.Tables("Groep").Rows.Find(rPeriodeBoek("Groep"))("Groep")
                rPeriodeBoek("SubGroep") = dsBoekPer.Tables("SubGroep").Rows.Find(SGRP)("SubGroep")
                ' Each _Text column takes the column of the same name from the matched SubGroep
                ' row.
                rPeriodeBoek("INVBJ_Text") = dsBoekPer.Tables("SubGroep").Rows.Find(SGRP)("INVBJ")
                rPeriodeBoek("AWDES_Text") = dsBoekPer.Tables("SubGroep").Rows.Find(SGRP)("AWDES")
                rPeriodeBoek("CADES_Text") = dsBoekPer.Tables("SubGroep").Rows.Find(SGRP)("CADES")
                rPeriodeBoek("HERIN_Text") = dsBoekPer.Tables("SubGroep").Rows.Find(SGRP)("HERIN")
                rPeriodeBoek("AFSBJ_Text") = dsBoekPer.Tables("SubGroep").Rows.Find(SGRP)("AFSBJ")
                rPeriodeBoek("CUMAFS_Text") = dsBoekPer.Tables("SubGroep").Rows.Find(SGRP)("CUMAFS")
                rPeriodeBoek("HMBJ_Text") = dsBoekPer.Tables("SubGroep").Rows.Find(SGRP)("HMBJ")
                rPeriodeBoek("AWTBJ_Text") = dsBoekPer.Tables("SubGroep").Rows.Find(SGRP)("AWTBJ")
                rPeriodeBoek("CUHM_Text") = dsBoekPer.Tables("SubGroep").Rows.Find(SGRP)("CUHM")
            Next

            Dim ReportParameters1 As New List(Of ReportParameter)

            ReportParameters1.Add(New ReportParameter("SubTitel", "Boekjaar " & pBoekjaar & " Periode " & pBkPer, False))
            ReportParameters1.Add(New ReportParameter("Voet", pBedrijf, False))

            ReportViewer1.LocalReport.DataSources.Clear()
            ReportViewer1.LocalReport.DisplayName = "Periodeboekingen"
            ' The name must match the dataset name used in rvPerioden.rdlc. "PeriodeBoeking" still
            ' finds the Periodeboeking table because DataSet table lookup ignores case when only
            ' one table matches.
            ReportViewer1.LocalReport.DataSources.Add(New ReportDataSource("dsPeriode1_PeriodeBoeking", dsBoekPer.Tables("PeriodeBoeking")))
            ReportViewer1.LocalReport.ReportEmbeddedResource = "GaldaRio.rvPerioden.rdlc"

            Try
                ' Parameter errors arrive wrapped, so only the inner message is shown, and the
                ' report is still refreshed afterwards.
                ReportViewer1.LocalReport.SetParameters(ReportParameters1)
            Catch ex As LocalProcessingException
                Boodschap.Show(ex.InnerException.Message)
            End Try
            ReportViewer1.LocalReport.Refresh()
            ReportViewer1.RefreshReport()
            Cursor.Current = Cursors.Default
            ' When a period was passed in, the picker is not needed.
            cboJaarPeriode.Visible = False
        Else

            ' The ordering makes the first row read the earliest booked year and period.
            Dim cmd As New OleDb.OleDbCommand("SELECT Boekjaar,Periode FROM Periodeboeking ORDER BY Boekjaar,Periode", Conn1)
            Conn1.Open()
            Dim rd As OleDb.OleDbDataReader = cmd.ExecuteReader()
            If rd.Read() Then
                Dim FZKAar As Integer = rd("Boekjaar")
                Dim FZKPeriode As Integer = rd("Periode")
                rd.Close()
                Conn1.Close()
                ' pBoekperiode is read as a four-digit year at positions 1 to 4 and a period from
                ' position 6, so "2021 2" gives 2021 and 2.
                Dim TZLAar As Integer = CInt(Mid(pBoekperiode, 1, 4))
                Dim TZLPeriode As Integer = CInt(Mid(pBoekperiode, 6))
                cboJaarPeriode.Items.Clear()
                ' The header sits at index 0, and the selection handler ignores that index.
                cboJaarPeriode.Items.Add("Boekjaar Periode")
                ' Lists each period from the earliest booked one up to, but not including, the
                ' current one, wrapping to period 1 of the next year after pPeriode. For example,
                ' earliest 2020 11, pPeriode 12 and current 2021 2 add "2020 11", "2020 12" and
                ' "2021 1". If the earliest equals the current period, only the header is listed.
                Do Until FZKAar = TZLAar And FZKPeriode = TZLPeriode
                    cboJaarPeriode.Items.Add(FZKAar & " " & FZKPeriode)
                    FZKPeriode += 1
                    If FZKPeriode > pPeriode Then
                        FZKPeriode = 1
                        FZKAar += 1
                    End If
                Loop
                cboJaarPeriode.Visible = True
                ' This raises SelectedIndexChanged, which does nothing for index 0.
                cboJaarPeriode.SelectedIndex = 0
            Else
                rd.Close()
                Conn1.Close()
                Boodschap.Show("Er zijn geen geboekte periodes aanwezig", "Melding geboekte periodes", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
            End If

        End If

        ' Runs on both paths; on the picker path the viewer stays empty until a period is chosen.
        Me.ReportViewer1.RefreshReport()
   
    End Sub

    Private Sub mnuClose_Click(sender As Object, e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Set by the caller before the form loads, and overwritten by the selection handler.
    ''' </summary>
    Public Property pBoekjaar() As Integer
        Get
            Return mBoekjaar
        End Get
        Set(ByVal value As Integer)
            mBoekjaar = value
        End Set
    End Property

    Public Property pBkPer() As Integer
        Get
            Return mBoekPeriode
        End Get
        Set(ByVal value As Integer)
            mBoekPeriode = value
        End Set
    End Property

    ''' <summary>
    ''' Parses the item in the format built by Load, so "2021 1" gives 2021 from positions 1 to 4
    ''' and 1 from position 6 onward.
    ''' </summary>
    Private Sub cboJaarPeriode_Click(sender As Object, e As System.EventArgs) Handles cboJaarPeriode.SelectedIndexChanged
        If cboJaarPeriode.SelectedIndex > 0 Then
            ' Clearing first keeps the report to the newly chosen period instead of adding its
            ' rows to those of the earlier selection.
            If dsBoekPer.Tables("Periodeboeking") IsNot Nothing Then dsBoekPer.Tables("Periodeboeking").Clear()
            Me.pBoekjaar = CInt(Mid(cboJaarPeriode.SelectedItem, 1, 4))
            Me.pBkPer = CInt(Mid(cboJaarPeriode.SelectedItem, 6))
            SQL1 = "SELECT * FROM Periodeboeking WHERE Boekjaar = " & pBoekjaar & " AND Periode = " & pBkPer
            daBoeking = New OleDb.OleDbDataAdapter(SQL1, Conn1)
            daBoeking.Fill(dsBoekPer, "Periodeboeking")
            ' Same derivation and lookup as in Load; a change to one must be made in both.
            For Each rPeriodeboek As DataRow In dsBoekPer.Tables("Periodeboeking").Rows
                rPeriodeboek("AFSBJ1") = rPeriodeboek("AWDES") - rPeriodeboek("CADES")
                rPeriodeboek("TOT1") = rPeriodeboek("AWTBJ") + rPeriodeboek("INVBJ") - rPeriodeboek("AWDES")
                rPeriodeboek("TOT2") = rPeriodeboek("TOT1") + rPeriodeboek("THERIN")
                rPeriodeboek("TOT3") = rPeriodeboek("TOT1") + rPeriodeboek("CUHM") + rPeriodeboek("THMBJ") + rPeriodeboek("TCADES") - rPeriodeboek("CUMAFS")
                rPeriodeboek("GroepCode") = rPeriodeboek("Groep")
                rPeriodeboek("SubGroepCode") = rPeriodeboek("SubGroep")
                Dim SGRP() As Object = {rPeriodeboek("SubGroep"), rPeriodeboek("Groep")}
                rPeriodeboek("Groep") = dsBoekPer.Tables("Groep").Rows.Find(rPeriodeboek("Groep"))("Groep")
                rPeriodeboek("SubGroep") = dsBoekPer.Tables("SubGroep").Rows.Find(SGRP)("SubGroep")
                rPeriodeboek("INVBJ_Text") = dsBoekPer.Tables("SubGroep").Rows.Find(SGRP)("INVBJ")
                rPeriodeboek("AWDES_Text") = dsBoekPer.Tables("SubGroep").Rows.Find(SGRP)("AWDES")
                rPeriodeboek("CADES_Text") = dsBoekPer.Tables("SubGroep").Rows.Find(SGRP)("CADES")
                rPeriodeboek("HERIN_Text") = dsBoekPer.Tables("SubGroep").Rows.Find(SGRP)("HERIN")
                rPeriodeboek("AFSBJ_Text") = dsBoekPer.Tables("SubGroep").Rows.Find(SGRP)("AFSBJ")
                rPeriodeboek("CUMAFS_Text") = dsBoekPer.Tables("SubGroep").Rows.Find(SGRP)("CUMAFS")
                rPeriodeboek("HMBJ_Text") = dsBoekPer.Tables("SubGroep").Rows.Find(SGRP)("HMBJ")
                rPeriodeboek("AWTBJ_Text") = dsBoekPer.Tables("SubGroep").Rows.Find(SGRP)("AWTBJ")
                rPeriodeboek("CUHM_Text") = dsBoekPer.Tables("SubGroep").Rows.Find(SGRP)("CUHM")
            Next

            Dim ReportParameters1 As New List(Of ReportParameter)

            ReportParameters1.Add(New ReportParameter("SubTitel", "Boekjaar " & pBoekjaar & " Periode " & pBkPer, False))
            ReportParameters1.Add(New ReportParameter("Voet", pBedrijf, False))

            ReportViewer1.LocalReport.DataSources.Clear()
            ReportViewer1.LocalReport.DisplayName = "Periodeboekingen"
            ReportViewer1.LocalReport.DataSources.Add(New ReportDataSource("dsPeriode1_PeriodeBoeking", dsBoekPer.Tables("PeriodeBoeking")))
            ReportViewer1.LocalReport.ReportEmbeddedResource = "GaldaRio.rvPerioden.rdlc"

            Try
                ReportViewer1.LocalReport.SetParameters(ReportParameters1)
            Catch ex As LocalProcessingException
                Boodschap.Show(ex.InnerException.Message)
            End Try
            ReportViewer1.LocalReport.Refresh()
            ReportViewer1.RefreshReport()
            Cursor.Current = Cursors.Default

        End If
    End Sub

End Class
