' Makes sure the installed-items XML exists at the requested path, restoring it from the settings
' folders recorded in the registry when it is missing. Also downloads the installer manifest XML
' from the configured download URL. CheckInstalledItemsFile first chooses the hive: it reads
' RegKeyLevel under HKLM, writes HKEY_LOCAL_MACHINE there when it is empty, and switches to the
' same key under HKEY_CURRENT_USER for any other value. From that key it creates the installer
' subfolder under MachineInstellingen and copies the XML found under DefaultPath. Both methods
' report the outcome as a Boolean.
Imports System.IO
Imports System.Xml
Imports BRANODEX.Configuration
Imports System.Net

Public Class clsCheckInstallerItems

    Public Function CheckInstalledItemsFile(ByVal sFileInstalledItems As String) As Boolean
        'indien niet aanwezig
        'lees registry voor Machineinstellingen en haal default pad op
        'geen foutmelding

        'zoek in default path naar BRANODEX-Installed.xml

        If File.Exists(sFileInstalledItems) Then
            Return True
        Else

            Try


                Dim PMregkey As Microsoft.Win32.RegistryKey = Nothing
                Dim InstallerRegkey As Microsoft.Win32.RegistryKey = Nothing
                Try

                    ' The key is opened writable because RegKeyLevel may be written below. A
                    ' missing key leaves PMregkey Nothing, so GetValue throws and the Catch
                    ' returns False.
                    PMregkey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\\WelraLor", True)
                    InstallerRegkey = PMregkey

                    Dim sPMlevel As String = InstallerRegkey.GetValue("RegKeyLevel", "")
                    If String.IsNullOrEmpty(sPMlevel) = True Then
                        InstallerRegkey.SetValue("RegKeyLevel", "HKEY_LOCAL_MACHINE")
                        sPMlevel = "HKEY_LOCAL_MACHINE"
                    End If

                    ' Only the exact text HKEY_LOCAL_MACHINE keeps the HKLM key, and every other
                    ' value redirects to the current user's key.
                    If sPMlevel <> "HKEY_LOCAL_MACHINE" Then
                        InstallerRegkey.Close()
                        ' If this key is missing, PMregkey becomes Nothing and the GetValue below
                        ' throws, which the outer Catch turns into False.
                        PMregkey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\\WelraLor", True)
                    End If

                Catch
                    If PMregkey IsNot Nothing Then PMregkey.Close()
                    Return False
                End Try

                ' Convert.ToString turns a missing value into "". The path then becomes just the
                ' subfolder name with a leading backslash, rooted at the current drive.
                Dim sRegPath As String = Convert.ToString(PMregkey.GetValue("MachineInstellingen"))
                sRegPath = sRegPath & "\BRANODEX-Installer"
                ' Collapses a doubled separator caused by a stored value ending in a backslash.
                ' For example, "D:\Settings\" & "\Sub" gives "D:\Settings\\Sub", which becomes
                ' "D:\Settings\Sub".
                sRegPath = sRegPath.Replace("\\", "\")

                Try
                    If Not Directory.Exists(sRegPath) Then
                        Directory.CreateDirectory(sRegPath)
                    End If
                Catch ex As Exception
                    PMregkey.Close()
                    Return False
                End Try


                ' The source file is looked up under the DefaultPath value, not under
                ' MachineInstellingen, which was used for the folder created above. The Object
                ' type makes the Replace call below late-bound.
                Dim sXMLPath As Object = Convert.ToString(PMregkey.GetValue("DefaultPath")) & "\BRANODEX-Installer\BRANODEX-Installed.xml"
                PMregkey.Close()
                sXMLPath = sXMLPath.replace("\\", "\")
                If File.Exists(sXMLPath) Then
                    If sXMLPath <> sFileInstalledItems Then
                        ' Copies over any existing target file, because overwrite is True.
                        File.Copy(sXMLPath, sFileInstalledItems, True)
                        Return True
                    End If
                Else
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try
        End If

    End Function

    ''' <summary>
    ''' The base URL is joined to the file name with no separator added, so pub_sURL_Downloadstring
    ''' must end in one. The Uri is built outside the Try, so an invalid base throws to the caller
    ''' instead of returning False.
    ''' </summary>
    Public Function GetInstallerFile(ByVal sLocation As String) As Boolean
        Dim sUrl As Uri = New Uri(Application.pub_sURL_Downloadstring & "BRANODEX-Installer.xml")
        Dim client As New WebClient
        ' NoCacheNoStore makes each call fetch a fresh copy instead of a cached one.
        Dim rcp As New Net.Cache.RequestCachePolicy(Net.Cache.RequestCacheLevel.NoCacheNoStore)
        client.CachePolicy = rcp
        Try
            ' This setting is process-wide and stops the client from waiting for a 100-Continue
            ' reply before sending.
            ServicePointManager.Expect100Continue = False
            ' Overwrites any existing file of that name, and the folder sLocation must already
            ' exist.
            client.DownloadFile(sUrl, sLocation & "\BRANODEX-Installer.xml")
            Return True
        Catch ex As Exception

            Return False

        Finally
            client.Dispose()
        End Try

    End Function


End Class
