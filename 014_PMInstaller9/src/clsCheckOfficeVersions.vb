' Detects which Office release is installed by reading registry keys, and for Word also asks the
' Windows GetBinaryType API about Winword.exe. CheckOfficeVersion turns Word's major version
' number into a release year. It passes version 16 to Check_Office16Specifics, which scans
' licensing value names to tell 2016, 2019 and 365 apart. GetAccessClassName reads the current
' Access ProgID. GetBinaryTypeFromWinWord turns the API's binary-type code into a description.
Imports System.Runtime.InteropServices
Imports Microsoft.Win32

Public Class clsCheckOfficeVersions
    ''' <summary>
    ''' PMmisc supplies the Word major version number that CheckOfficeVersion maps.
    ''' </summary>
    Dim PMmisc As New BRANODEX.Miscelaneous
    <DllImport("kernel32.dll")>
    Public Shared Function GetBinaryType(ByVal lpApplicationName As String, ByRef lpBinaryType As Int64) As Int64
    End Function
    ''' <summary>
    ''' Binds the same kernel32 entry point with ANSI strings and a Boolean result;
    ''' GetBinaryTypeFromWinWord calls this declaration.
    ''' </summary>
    <DllImport("kernel32.dll", EntryPoint:="GetBinaryType", CharSet:=CharSet.Ansi)>
    Private Shared Function GetBinaryTypeNative(ByVal lpApplicationName As String, ByRef lpBinaryType As Int64) As <MarshalAs(UnmanagedType.Bool)> Boolean
    End Function
    ''' <summary>
    ''' Any code not listed in these constants is reported as 64-bit by GetBinaryTypeFromWinWord.
    ''' </summary>
    Private Const SCS_32BIT_BINARY As Integer = 0
    Private Const SCS_DOS_BINARY As Integer = 1
    Private Const SCS_OS216_BINARY As Integer = 5
    Private Const SCS_PIF_BINARY As Integer = 3
    Private Const SCS_POSIX_BINARY As Integer = 4
    Private Const SCS_WOW_BINARY As Integer = 2


    ''' <summary>
    ''' Returns a release year, 365 for an Office 365 install, or 0 when the version is unlisted or
    ''' the lookup throws.
    ''' </summary>
    Public Function CheckOfficeVersion() As Integer
        Try
            Dim Retval = Convert.ToString(PMmisc.GetOfficeVersion(BRANODEX.Miscelaneous.OfficeComponents.Word))
            ' The version number is compared as text, and major version 13 has no case, so it
            ' returns 0 like any other unlisted value.
            Select Case Retval
                Case "9" : Retval = 2000
                Case "10" : Retval = 2002
                Case "11" : Retval = 2003
                Case "12" : Retval = 2007
                Case "14" : Retval = 2010
                Case "15" : Retval = 2013
                Case "16"
                    'ofwel 2016 of 2019 of 365
                    Retval = 2016
                    ' The provisional 2016 is replaced by the licensing check, which itself
                    ' returns 2016 when nothing more specific is found.
                    Retval = Check_Office16Specifics()
                Case Else : Retval = 0
            End Select
            Return Retval
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Private Function Check_Office16Specifics() As Integer
        ' In register ophalen: Software/Microsoft/Office/16.0/Common/Licensing/LicensingNext (Dit is een mapped reg key en dus onder HKEY_CURRENT_USER.
        ' Daarin zie je namen van belangrijke tasks voor activatie. Bij althans 2019 zie je dan("NumberOf2019ActivationTasks REG_DWORD 0x1
        ' Bij 365 zie je dan("NumberOfOffice365ActivationTasks REG_DWORD 0x1...
        Try
            ' When the key is absent, rkey is Nothing, so GetValueNames throws and the Catch
            ' returns 2016.
            Dim rkey = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Office\16.0\Common\Licensing\LicensingNext")
            Dim Values = rkey.GetValueNames()
            Dim retval As Integer = 2016
            For Each s In Values
                Dim subval = s.ToString()
                ' The last matching name wins, and a name containing both "2019" and "365" gives
                ' 365 because that test runs second; names NumberOf2019ActivationTasks then
                ' NumberOfOffice365ActivationTasks give 365.
                If subval.Contains("2019") Then retval = 2019
                If subval.Contains("365") Then retval = 365
            Next

            rkey.Close()
            Return retval
        Catch ex As Exception
            Return "2016"
            ' geef gewoon 2016 terug en laat de standaard installer draaien.
        End Try


    End Function
    ''' <summary>
    ''' Returns the CurVer default value, a versioned ProgID, or "None" when Access.Application is
    ''' not registered.
    ''' </summary>
    Public Function GetAccessClassName() As String
        Using ClassKey As RegistryKey = Registry.ClassesRoot.OpenSubKey("Access.Application\CurVer")
            If ClassKey Is Nothing Then Return "None"
            Return ClassKey.GetValue("")
        End Using
        '     Access.Application.9 entspricht Access 2000
    End Function

    Public Function GetBinaryTypeFromWinWord() As String
        Dim RegkeyWinWord As String = "SOFTWARE\Microsoft\\Windows\CurrentVersion\App Paths\Winword.exe"

        Try
            Dim Retval As String = ""
            ' The API writes lpBinaryType, and the value is read only when the call reports
            ' success.
            Dim lpBinaryType As Int64 = 100
            Dim TypeDescription As String = ""
            ' When the App Paths key is absent, WordKey is Nothing and GetValue throws, so the
            ' Catch returns the generic message.
            Using WordKey As RegistryKey = Registry.LocalMachine.OpenSubKey(RegkeyWinWord, False)
                Retval = Convert.ToString(WordKey.GetValue("Path"))
            End Using
            If Not String.IsNullOrEmpty(Retval) Then
                ' The registered folder is joined directly to the file name, so the Path value
                ' must end with a separator for the API to find the file.
                Dim Result As Int64 = If(GetBinaryTypeNative(Retval & "Winword.exe", lpBinaryType), 1, 0)
                If Not Result = 0 Then
                    Select Case lpBinaryType
                        Case SCS_32BIT_BINARY
                            TypeDescription &= "a Win32-based application"
                        Case SCS_DOS_BINARY
                            TypeDescription &= "an MS-DOS \endash based application"
                        Case SCS_OS216_BINARY
                            TypeDescription &= "a 16-bit OS/2-based application"
                        Case SCS_PIF_BINARY
                            TypeDescription &= "a PIF file that executes an MS-DOS \endash based application"
                        Case SCS_POSIX_BINARY
                            TypeDescription &= "a POSIX \endash based application"
                        Case SCS_WOW_BINARY
                            TypeDescription &= "a 16-bit Windows-based application"
                        Case Else : TypeDescription &= "a 64-bit Windows-based application"
                    End Select
                    Return TypeDescription
                Else
                    Return "Uitlezen BinaryType van Winword.exe geeft geen resultaat"
                End If
            Else
                Return "RegKeySetting '" & RegkeyWinWord & "' niet gevonden"
            End If
        Catch ex As Exception
            Return "RegKeySettings Winword"
        End Try
    End Function

End Class
