Public Class clsScript
    Dim PMmisc As New BRANODEX.Miscelaneous

    ''' <summary>
    ''' Returns True only if the header, a parseable date, "#PWD" directly followed by sWW, and a
    ''' "#1" body of at least 9 characters are all present.
    ''' </summary>
    Public Function VerifyScript(ByVal sTxt As String, ByVal sWW As String) As Boolean

        'Basicscript formatcontrole, er is gekozen om het een erg simpele check te houden
        If Not sTxt.Contains("#PM Script") Then Return False

        'Bouw de datum op uit het script
        Dim dDate As Date = Nothing

        Dim i1, i2 As Integer
        i1 = 11
        i2 = 0
        Dim sDate As String = ""

        ' "PM Script#" must occur at or after index 11. Otherwise the script is rejected.
        i2 = sTxt.IndexOf("PM Script#")
        If i2 < i1 Then Return False
        sDate = sTxt.Substring(11, i2 - i1).TrimEnd

        '[Script formaat dd-MM-yyyy#PM Script#]
        '[start bij positie 11 minus 11 stappen = 0
        '[lees verder (volgende positie del 0 - eindpositie van de start 'PM Script#' = 'PM Script#' 
        '[eindig op # bij positie 0 + 'Script formaat dd-MM-yyyy' = 'Script formaat dd-MM-yyyy'

        Try
            ' CDate parses with the current culture, so the same date text can pass or fail on
            ' different machines.
            dDate = CDate(sDate)
        Catch ex As Exception
            Return False
        End Try

        If Not sTxt.Contains("#PWD" & sWW) Then Return False
        If Not sTxt.Contains("#1") Then Return False

        sTxt = StripScript(sTxt)
        ' The length includes the "#1" marker itself.
        If sTxt.Length() < 9 Then Return False

        Return True

    End Function

#Region "Private functions"

    ''' <summary>
    ''' Keeps everything from the first "#1" to the end. The caller must ensure "#1" exists, because
    ''' IndexOf returns -1 and Substring(-1) throws.
    ''' </summary>
    Public Function StripScript(ByVal sTxt As String) As String

        Dim i2 As Integer = 0
        i2 = sTxt.IndexOf("#1")
        Return sTxt.Substring(i2).TrimEnd

    End Function

    Public Function SaveTextToFile(ByVal strData As String, ByVal FullPath As String, Optional ByRef ErrInfo As String = "") As Boolean

        Dim bAns As Boolean = False
        Dim objReader As System.IO.StreamWriter
        Try
            ' This replaces any existing file at FullPath.
            objReader = New System.IO.StreamWriter(FullPath)
            objReader.Write(strData)
            objReader.Close()
            bAns = True
        Catch Ex As Exception
            ErrInfo = Ex.Message
        End Try
        Return bAns

    End Function

    ''' <summary>
    ''' Returns "" both for an empty file and on failure. Only ErrInfo tells the two apart.
    ''' </summary>
    Public Function GetFileContents(ByVal FullPath As String, Optional ByRef ErrInfo As String = "") As String

        Dim strContents As String = ""
        Dim objReader As System.IO.StreamReader

        Try
            objReader = New System.IO.StreamReader(FullPath)
            strContents = objReader.ReadToEnd()
            objReader.Close()
            Return strContents
        Catch Ex As Exception
            ErrInfo = Ex.Message
        End Try

        Return strContents

    End Function

#End Region

End Class
