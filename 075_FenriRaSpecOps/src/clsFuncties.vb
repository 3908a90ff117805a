''' <summary>
''' The functions of the shared clsFuncties (a copy per program) that this program calls: the
''' character check of codes and the day key of the repair codes.
''' </summary>
Public Class clsFuncties

    ''' <summary>
    ''' True when the value holds a character other than a letter, digit, space, hyphen or
    ''' underscore; accented letters count as errors too.
    ''' </summary>
    Public Function ASCIIfout(sVeldWaarde As String) As Boolean
        Dim iAllowedASCII As Integer

        For i = 0 To sVeldWaarde.Length - 1 Step 1
            iAllowedASCII = AscW(sVeldWaarde.Substring(i, 1))

            If iAllowedASCII >= 0 And iAllowedASCII <= 31 Or iAllowedASCII >= 33 And iAllowedASCII <= 44 Or iAllowedASCII >= 46 And iAllowedASCII <= 47 Or iAllowedASCII >= 58 And iAllowedASCII <= 64 Or iAllowedASCII >= 91 And iAllowedASCII <= 94 Or iAllowedASCII = 96 Or iAllowedASCII >= 123 Then
                ' Stops at the first disallowed character, and an empty string returns False.
                Return True
            End If
        Next
        Return False
    End Function

    Public Function BepaalSleuteltje() As String

        Dim iDay, iMonth, iyear As Integer
        iDay = Date.Now.Day
        iMonth = Date.Now.Month
        iyear = Date.Now.Year

        Dim lSleuteltje As Long
        ' The result depends only on today's day, month and year, so every call on the same day
        ' returns the same string.
        lSleuteltje = iMonth * iyear * iDay + iDay - iyear - iMonth

        Return lSleuteltje.ToString

    End Function

End Class
