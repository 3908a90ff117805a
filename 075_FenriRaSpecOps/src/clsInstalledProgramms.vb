Imports Microsoft.Win32

''' <summary>
''' A program as Windows lists it under "Uninstall" in the registry (64- and 32-bit view).
''' </summary>
Public Class clsInstalledProgramms

    Private Const UninstallKey As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall"
    Private Const UninstallKey32 As String = "SOFTWARE\Wow6432Node\Microsoft\Windows\CurrentVersion\Uninstall"

    Public Property DisplayName As String = ""
    Public Property Version As String = ""
    Public Property IsUpdate As Boolean

    ''' <summary>
    ''' The programs of the named computer ("" is this one), sorted by name. System components are
    ''' left out, and updates (an entry with a parent program or an update release type) only come
    ''' with IncludeUpdates.
    ''' </summary>
    Public Shared Function GetInstalledPrograms(ByVal ComputerName As String, ByVal IncludeUpdates As Boolean) As List(Of clsInstalledProgramms)
        Dim result As New List(Of clsInstalledProgramms)
        Using machine As RegistryKey = If(ComputerName = "", Registry.LocalMachine, RegistryKey.OpenRemoteBaseKey(RegistryHive.LocalMachine, ComputerName))
            For Each sKey As String In {UninstallKey, UninstallKey32}
                Using uninstall As RegistryKey = machine.OpenSubKey(sKey)
                    If uninstall Is Nothing Then Continue For
                    For Each sName As String In uninstall.GetSubKeyNames()
                        Using program As RegistryKey = uninstall.OpenSubKey(sName)
                            Dim sDisplayName As String = If(program.GetValue("DisplayName"), "").ToString
                            If sDisplayName = "" OrElse If(program.GetValue("SystemComponent"), 0).ToString = "1" Then Continue For
                            Dim sReleaseType As String = If(program.GetValue("ReleaseType"), "").ToString
                            Dim bUpdate As Boolean = program.GetValue("ParentKeyName") IsNot Nothing OrElse sReleaseType = "Update" OrElse sReleaseType = "Hotfix" OrElse sReleaseType = "Security Update"
                            If bUpdate AndAlso Not IncludeUpdates Then Continue For
                            result.Add(New clsInstalledProgramms With {.DisplayName = sDisplayName, .Version = If(program.GetValue("DisplayVersion"), "").ToString, .IsUpdate = bUpdate})
                        End Using
                    Next
                End Using
            Next
        End Using
        Return result.OrderBy(Function(p) p.DisplayName).ToList()
    End Function

End Class
