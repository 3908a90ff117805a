''' <summary>
''' A message window with a caller-supplied title and a border built from six panels that share one
''' color. Pressing the top border records the cursor's offset, and moving the mouse while pressed
''' shifts the window by how far the cursor strays from that offset. On each activation, a red
''' border flashes blue and red for about a second.
''' </summary>
Public Class frmMelding
    ''' <summary>
    ''' True only between a MouseDown and the next MouseUp on the top border, so a plain hover never
    ''' moves the form.
    ''' </summary>
    Private movingForm As Boolean = False
    Private movingFormX As Integer = 0
    Private movingFormY As Integer = 0

    Public Sub New(Optional ByVal ownTitle As String = "WelraLor B.V.")

        ' Dit aanroepen is vereist voor de Windows Form-Ontwerpfunctie.
        InitializeComponent()
        Me.Title.Text = ownTitle
    End Sub

    Private Sub frmMelding_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub pnl_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles borderTop.MouseDown
        Me.movingForm = True
        Me.movingFormX = e.X
        Me.movingFormY = e.Y
    End Sub

    Private Sub pnl_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles borderTop.MouseUp
        Me.movingForm = False
    End Sub

    Private Sub pnl_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles borderTop.MouseMove
        If (Me.movingForm = True) Then
            ' e.X is relative to the panel, which moves with the form. Pressing at X=10 and moving
            ' to X=25 shifts the form 15 right, so the cursor sits at X=10 again.
            Me.Location = New Point(Me.Location.X + (e.X - Me.movingFormX), Me.Location.Y + (e.Y - Me.movingFormY))
        End If
    End Sub


    Private Sub frmMelding_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' The red check limits the flash to red borders (errors and warnings). The flash ends on
        ' red, so it runs again on each later activation.
        If Me.borderTop.BackColor = Color.Red Then

            ' There are ten entries at 100 ms each, about one second, and the sequence ends on
            ' red.
            Dim array() As Color = {Color.Blue,
                                Color.Red,
                                Color.Blue,
                                Color.Red,
                                Color.Blue,
                                Color.Red,
                                Color.Blue,
                                Color.Red,
                                Color.Blue,
                                Color.Red}

            For index As Integer = 0 To array.Length - 1 Step 1

                SetBorderColor(array(index))
                ' Sleep blocks the UI thread, so without Refresh no intermediate color would be
                ' painted.
                Me.Refresh()
                System.Threading.Thread.Sleep(100)
            Next 'index

        End If
    End Sub

    ''' <summary>
    ''' Procedure for developer
    ''' </summary>
    Public Sub SetBorderColor(ByVal kleur As Color)
        ' All six panels change, including borderTop, which Activated tests, so passing Color.Red
        ' enables the flash.
        borderBottom.BackColor = kleur
        borderLeft.BackColor = kleur
        borderMiddleBottom.BackColor = kleur
        borderMiddleTop.BackColor = kleur
        borderRight.BackColor = kleur
        borderTop.BackColor = kleur
    End Sub

End Class
