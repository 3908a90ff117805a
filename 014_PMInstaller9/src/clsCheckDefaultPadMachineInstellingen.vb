' Reads the settings folder path stored under the application's key in HKLM\SOFTWARE, keeps it in
' sDefaultPad, and checks the RegKeyLevel value that records which hive holds the settings.
' CheckRegistrySettingDefaultPad and Check_MachineinstellingenXML_Exists both refill sDefaultPad,
' so a caller reads the field right after calling one of them. WriteAccessToRegKeyLevel opens the
' Data subkey for writing, keeps HKEY_CURRENT_USER as it is and rewrites any other non-empty level
' to HKEY_LOCAL_MACHINE.
Imports System
Imports System.IO
Imports System.Xml
Imports System.Data
Imports System.Data.OleDb
Imports Microsoft.Win32
Imports Microsoft.VisualBasic.ControlChars


Public Class clsCheckDefaultPadMachineInstellingen

    ''' <summary>
    ''' Starts as "" and keeps the last folder path read successfully from the registry.
    ''' </summary>
    Public sDefaultPad As String

    Public Sub New()
        Me.sDefaultPad = ""
    End Sub

    ''' <summary>
    ''' Returns True only when sDefaultPad is non-empty after the registry read is attempted.
    ''' </summary>
    Public Function CheckRegistrySettingDefaultPad() As Boolean
        Try

            Dim sRegistryKey As RegistryKey = Nothing
            sRegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\WelraLor\")
            Me.sDefaultPad = sRegistryKey.GetValue("MachineInstellingen").ToString

            sRegistryKey.Close()

        Catch
            ' The Catch only presets the result, and execution continues to the check below. When
            ' the read fails, the outcome depends on whatever sDefaultPad already holds, so the
            ' first call after New gives False.
            CheckRegistrySettingDefaultPad = False
        End Try

        If Not (Me.sDefaultPad = "") Then
            CheckRegistrySettingDefaultPad = True
        Else
            CheckRegistrySettingDefaultPad = False
        End If
        Return CheckRegistrySettingDefaultPad

    End Function

    ''' <summary>
    ''' A registry failure returns False at once, and an empty path also gives False. Otherwise the
    ''' result is whether Machineinstellingen.xml exists in that folder.
    ''' </summary>
    Public Function Check_MachineinstellingenXML_Exists() As Boolean

        Try
            Dim sRegistryKey As RegistryKey = Nothing
            sRegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\WelraLor\")
            Me.sDefaultPad = sRegistryKey.GetValue("MachineInstellingen").ToString

            sRegistryKey.Close()
        Catch
            Return False
        End Try


        If Not (Me.sDefaultPad = "") Then

            If System.IO.File.Exists(Me.sDefaultPad & "\" & "Machineinstellingen.xml") Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Opens the key read-only. A missing key makes oRegKey Nothing, so GetValue throws, and the
    ''' Catch turns that into False.
    ''' </summary>
    Public Function CheckRegistryRegKeyLevel() As Boolean
        Dim sKeyName As String = "Software\\WelraLor\BRANODEX-Record\Data"
        Dim sRegKey As String
        Try

            Using oRegKey As RegistryKey = Registry.LocalMachine.OpenSubKey(sKeyName, False)
                ' The "" default means a missing value is treated the same as an empty one.
                sRegKey = oRegKey.GetValue("RegKeyLevel", "")
            End Using

            If sRegKey = "" Then
                Return False
            End If

            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Both a missing key and missing write rights make OpenSubKey or SetValue fail, so either case
    ''' ends as False. This acts as a probe for write access.
    ''' </summary>
    Public Function WriteAccessToRegKeyLevel() As Boolean

        Dim sKeyName As String = "Software\\WelraLor\BRANODEX-Record\Data"
        Const sSubKeyName As String = "RegKeyLevel"
        Dim sRegKeyValue As String
        Try

            Dim sRegistryKey As RegistryKey = Nothing
            sRegistryKey = Registry.LocalMachine.OpenSubKey(sKeyName, True)
            Using sRegistryKey
                sRegKeyValue = sRegistryKey.GetValue(sSubKeyName, "")

                If sRegKeyValue = "" Then
                    Return False
                End If

                ' HKEY_CURRENT_USER is left unchanged, while any other non-empty value, such as
                ' "HKLM", is normalised below.
                If sRegKeyValue = "HKEY_CURRENT_USER" Then
                    Return True
                End If

                sRegistryKey.SetValue(sSubKeyName, "HKEY_LOCAL_MACHINE")


                Return True
            End Using

        Catch ex As Exception
            Return False
        End Try

    End Function

End Class
