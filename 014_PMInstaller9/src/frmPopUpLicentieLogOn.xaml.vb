' A licence logon dialog that is prefilled from the application's shared key and password. The
' Login button is enabled only while both fields are non-blank. A successful loginOK check stores
' the entered values back into the shared fields and flags whether the key changed. It also
' optionally writes them to an XML file, then closes with IsCanceled set to False, so callers read
' both properties after the dialog closes.
Imports System.Windows
Imports BRANODEX.Webservice.Base

Partial Public Class frmPopUpLicentieLogOn

#Region "Variables"
  Private ReadOnly PMCheckRegistry As New clsCheckDefaultPadMachineInstellingen
  Private ReadOnly PMCheckLicentie As New clsCheckLicentie

  Public Property IsLicenseKeyChanged As Boolean = False
  ''' <summary>
  ''' Defaults to True, so any close other than a successful login is reported as cancelled.
  ''' </summary>
  Public Property IsCanceled As Boolean = True
#End Region

#Region "Constructor"

  Public Sub New()
    InitializeComponent()

    txtLicentieCode.Text = Application.pub_sLicentieSleutel
    txtLicentiePwd.Password = Application.pub_sLicentiePWD

    ' cursor op de code?
    txtLicentieCode.Focus()
    txtLicentieCode.SelectAll()
    ' Focus ends on the first empty field: the code field if it is empty, otherwise the password
    ' field if that is empty, otherwise the code field with its text selected.
    If txtLicentiePwd.Password = "" Then
      txtLicentiePwd.Focus()
    End If

    If txtLicentieCode.Text = "" Then
      txtLicentieCode.Focus()
    End If

  End Sub

#End Region

#Region "Events"
  Private Sub txtLicentieCode_TextChanged(sender As Object, e As System.Windows.Controls.TextChangedEventArgs)
    CheckValueText()
  End Sub

  Private Sub txtLicentiePwd_PasswordChanged(sender As Object, e As RoutedEventArgs)
    CheckValueText()
  End Sub
#End Region

#Region "Check value"
  Private Sub CheckValueText()
    ' Whitespace-only input counts as empty.
    btnLogin.IsEnabled = (txtLicentieCode.Text.Trim <> "" AndAlso txtLicentiePwd.Password.Trim <> "")
  End Sub

#End Region

#Region "Click-events"

  Private Sub btnLogin_Click(sender As Object, eventArgs As RoutedEventArgs)
    If PMCheckLicentie.loginOK(txtLicentieCode.Text.Trim, txtLicentiePwd.Password.Trim) Then

      ' Compared after trimming and without regard to case, so "abc" and "ABC" are not treated as
      ' a changed key.
      If Not txtLicentieCode.Text.Trim.Equals(Application.pub_sLicentieSleutel, StringComparison.InvariantCultureIgnoreCase) Then
        Me.IsLicenseKeyChanged = True
      End If
      Application.pub_sLicentieSleutel = txtLicentieCode.Text
      Application.pub_sLicentiePWD = txtLicentiePwd.Password

      ' Eventueel schrijven naar xml-file foor de Mobile-app
      RememberLicentieSleutelEnPWD()

      Me.IsCanceled = False
      Me.Close()
    End If
  End Sub

#End Region

#Region "Schrijf Licentiesleutel en pwd weg naar xml-file"
  Private Sub RememberLicentieSleutelEnPWD()
    Dim sMobileLogOnSettings As String = ""
    ' The XML location is built only when the registry default-path check succeeds; the write
    ' itself happens only when the remember box is checked.
    If PMCheckRegistry.CheckRegistrySettingDefaultPad Then
      sMobileLogOnSettings = PMCheckLicentie.RemoveSlashes(PMCheckRegistry.sDefaultPad & "\LogOn.xml")
    End If
    If chkLicentieOnthouden.IsChecked = True Then
      PMCheckLicentie.WriteLicentieSleutelEnPWDnaarXMLFile(Application.pub_sLicentieSleutel, Application.pub_sLicentiePWD, sMobileLogOnSettings)
    End If
  End Sub
#End Region

End Class
