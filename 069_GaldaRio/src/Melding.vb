Public Class Melding

    ''' <summary>
    ''' Created once per Melding and reused by every Show call; New replaces the title passed to
    ''' frmMelding's constructor with ownTitle.
    ''' </summary>
    Dim frm As New frmMelding("Voorbeeld Software NV")
    Sub New(Optional ownTitle As String = "Voorbeeld Software NV")
        frm.Title.Text = ownTitle
    End Sub

    Public Function Show(ByVal Text As String) As DialogResult
        Return Show(Text, "", MessageBoxButtons.OK, MessageBoxIcon.None)
    End Function

    Public Function Show(ByVal Text As String, ByVal subTitle As String) As DialogResult
        Return Show(Text, subTitle, MessageBoxButtons.OK, MessageBoxIcon.None)
    End Function

    Public Function Show(ByVal Text As String, ByVal subTitle As String, ByVal boxButton As MessageBoxButtons) As DialogResult
        Return Show(Text, subTitle, boxButton, MessageBoxIcon.None)
    End Function

    Public Function Show(ByVal Text As String, ByVal subTitle As String, ByVal boxIcon As MessageBoxIcon) As DialogResult
        Return Show(Text, subTitle, MessageBoxButtons.OK, boxIcon)
    End Function

    Public Function Show(ByVal Text As String, ByVal subTitle As String, ByVal boxButton As MessageBoxButtons, ByVal boxIcon As MessageBoxIcon) As DialogResult


        frm.messageText.Text = Text
        frm.SubTitle.Text = subTitle

        ' All three buttons are hidden first so buttons shown by an earlier call on this reused
        ' form do not stay visible.
        frm.btnOK.Visible = False
        frm.btnCancel.Visible = False
        frm.btnClose.Visible = False
        Select Case boxButton
            Case MessageBoxButtons.AbortRetryIgnore
                frm.btnOK.Visible = True
                frm.btnCancel.Visible = True
                frm.btnClose.Visible = True
                frm.btnOK.Text = "Negeren"
                frm.btnCancel.Text = "Afbreken"
                frm.btnClose.Text = "Opnieuw"
            Case MessageBoxButtons.OKCancel
                frm.btnOK.Visible = True
                frm.btnCancel.Visible = True
                frm.btnOK.Text = "OK"
                frm.btnCancel.Text = "Annuleren"
            Case MessageBoxButtons.RetryCancel
                frm.btnCancel.Visible = True
                frm.btnClose.Visible = True
                frm.btnClose.Text = "Opnieuw"
                frm.btnCancel.Text = "Annuleren"
            Case MessageBoxButtons.YesNo
                frm.btnOK.Visible = True
                frm.btnClose.Visible = True
                frm.btnOK.Text = "Ja"
                frm.btnClose.Text = "Nee"
            Case MessageBoxButtons.YesNoCancel
                frm.btnOK.Visible = True
                frm.btnCancel.Visible = True
                frm.btnClose.Visible = True
                frm.btnOK.Text = "Ja"
                frm.btnClose.Text = "Nee"
                frm.btnCancel.Text = "Annuleren"
            ' MessageBoxButtons.OK and any value not listed above get a single "OK" button.
            Case Else
                frm.btnOK.Visible = True
                frm.btnOK.Text = "OK"
        End Select


        ' Hand and Stop share Error's value, Warning shares Exclamation's, and Asterisk shares
        ' Information's, so those values take the matching branches.
        Select Case boxIcon
            Case MessageBoxIcon.Information
                frm.MessageBoxIcon.Image = SystemIcons.Asterisk.ToBitmap
                frm.SetBorderColor(Drawing.Color.Orange)
            Case MessageBoxIcon.Error
                frm.MessageBoxIcon.Image = SystemIcons.Error.ToBitmap
                frm.SetBorderColor(Drawing.Color.Red)
            Case MessageBoxIcon.Question
                frm.MessageBoxIcon.Image = SystemIcons.Question.ToBitmap
                frm.SetBorderColor(Drawing.Color.Green)
            Case MessageBoxIcon.Exclamation
                frm.MessageBoxIcon.Image = SystemIcons.Exclamation.ToBitmap
                frm.SetBorderColor(Drawing.Color.Red)
            Case MessageBoxIcon.None
                frm.MessageBoxIcon.Image = SystemIcons.Information.ToBitmap
                frm.SetBorderColor(Drawing.Color.Blue)
        End Select

        ' Abort is the starting value so that if ShowDialog throws ObjectDisposedException, ret
        ' stays Abort and the mapping below returns None while Application.Exit is requested.
        Dim ret As DialogResult = DialogResult.Abort

        Try
            ret = frm.ShowDialog()
        Catch ex As ObjectDisposedException

            Application.Exit()
        End Try

        ' Only Cancel, OK and No from the form are translated according to the button set. With
        ' AbortRetryIgnore, Cancel ("Afbreken") becomes Abort, OK ("Negeren") becomes Ignore and
        ' No ("Opnieuw") becomes Retry. With YesNo, OK ("Ja") becomes Yes. Any other result
        ' becomes None.
        Dim y As DialogResult
        Select Case ret
            Case DialogResult.Cancel
                Select Case boxButton
                    Case MessageBoxButtons.AbortRetryIgnore
                        y = DialogResult.Abort
                    Case Else : y = DialogResult.Cancel
                End Select
            Case DialogResult.OK
                Select Case boxButton
                    Case MessageBoxButtons.OKCancel
                        y = DialogResult.OK
                    Case MessageBoxButtons.AbortRetryIgnore
                        y = DialogResult.Ignore
                    ' With OK-only, YesNo and YesNoCancel boxes, an OK result from the form is
                    ' returned as Yes.
                    Case Else : y = DialogResult.Yes
                End Select
            Case DialogResult.No
                Select Case boxButton
                    Case MessageBoxButtons.AbortRetryIgnore
                        y = DialogResult.Retry
                    Case MessageBoxButtons.RetryCancel
                        y = DialogResult.Retry
                    Case Else : y = DialogResult.No
                End Select
            Case Else
                y = DialogResult.None
        End Select

        Return y

    End Function

    ''' <summary>
    ''' Overloads without a subtitle pass an empty string, which clears any subtitle left on the
    ''' shared form.
    ''' </summary>
    Public Function Show(ByVal Text As String, ByVal boxButton As MessageBoxButtons) As DialogResult
        Return Show(Text, "", boxButton, MessageBoxIcon.None)
    End Function

    Public Function Show(ByVal Text As String, ByVal boxIcon As MessageBoxIcon) As DialogResult
        Return Show(Text, "", MessageBoxButtons.OK, boxIcon)
    End Function

    Public Function Show(ByVal Text As String, ByVal boxButton As MessageBoxButtons, ByVal boxIcon As MessageBoxIcon) As DialogResult
        Return Show(Text, "", boxButton, boxIcon)
    End Function

End Class
