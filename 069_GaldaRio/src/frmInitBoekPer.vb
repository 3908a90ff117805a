''' <summary>
''' Lets the user choose a booking year and period, then hands the choice back through the shared
''' pBoekperiode as "year-period", or as an empty string when cancelled.
''' </summary>
Public Class frmInitBoekPer

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmInitBoekPer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Allows booking up to one year ahead of the current year.
        Me.nudJaar.Maximum = Now.Year + 1
        Me.nudJaar.Value = Now.Year
        ' The shared pPeriode sets the highest selectable period.
        Me.nudPer.Maximum = pPeriode
        Me.nudPer.Value = 1

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' The empty value is how a cancel is reported back.
        pBoekperiode = ""
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' For example, year 2024 and period 3 give "2024-3".
        pBoekperiode = Me.nudJaar.Value.ToString() & "-" & Me.nudPer.Value.ToString()
        Me.Close()

    End Sub

    Private Sub nudPer_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudPer.ValueChanged

    End Sub
End Class
