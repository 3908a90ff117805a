Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports BRANODEX
Imports PM.Components
Imports BRANODEX.Services
Imports BRANODEX.Services.DataProvider
Imports BRANODEX.Services.Entities
Imports FenriRaKrediet.Controls

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow4

    Private Function AlgemeneAfTrekking(ByVal sWaarde1 As String, ByVal sWaarde2 As String, Optional ByVal sWaarde3 As String = "",
                                        Optional ByVal sWaarde4 As String = "", Optional ByVal sWaarde5 As String = "") As String
        Dim sWaarden As String
        Dim aWaarden As String()
        Dim dWaarde As Double
        Dim ixWaarde As Integer
        Dim sWaarde As String

        sWaarden = sWaarde1 & "|" & sWaarde2 & "|" & sWaarde3 & "|" & sWaarde4 & "|" & sWaarde5
        If sWaarden.Replace("|", "") = "" Then
            AlgemeneAfTrekking = ""
        Else
            aWaarden = sWaarden.Split("|"c)
            ' The first value is the minuend and a blank one counts as 0. Every later non-blank
            ' value is subtracted. Example: "100", "30", "20" gives "50"; "", "30" gives "-30";
            ' all blank gives "".
            dWaarde = HaalWaarde(aWaarden(0).ToString)
            For ixWaarde = 1 To aWaarden.Length - 1
                sWaarde = aWaarden(ixWaarde).ToString
                If sWaarde = "" Then
                Else
                    dWaarde = dWaarde - HaalWaarde(sWaarde)
                End If
            Next
            AlgemeneAfTrekking = dWaarde.ToString
        End If
    End Function

    Private Function AlgemeneOpTelling(ByVal sWaarde1 As String, ByVal sWaarde2 As String, Optional ByVal sWaarde3 As String = "",
                                       Optional ByVal sWaarde4 As String = "", Optional ByVal sWaarde5 As String = "",
                                       Optional ByVal sWaarde6 As String = "", Optional ByVal sWaarde7 As String = "",
                                       Optional ByVal sWaarde8 As String = "", Optional ByVal sWaarde9 As String = "",
                                       Optional ByVal sWaarde10 As String = "", Optional ByVal sWaarde11 As String = "",
                                       Optional ByVal sWaarde12 As String = "", Optional ByVal sWaarde13 As String = "",
                                       Optional ByVal sWaarde14 As String = "", Optional ByVal sWaarde15 As String = "") As String
        Dim sWaarden As String
        Dim aWaarden As String()
        Dim ixWaarde As Integer
        Dim sWaarde As String
        Dim dTotaal As Double

        ' The values are joined and split again so that the fifteen optional arguments can be
        ' walked in one loop. Unused arguments arrive as "" and are skipped.
        sWaarden = sWaarde1 & "|" & sWaarde2 & "|" & sWaarde3 & "|" & sWaarde4 & "|" & sWaarde5 & "|" & sWaarde6 & "|" & sWaarde7 & "|" & sWaarde8 & "|" & sWaarde9 & "|" & sWaarde10 & "|" & sWaarde11 & "|" & sWaarde12 & "|" & sWaarde13 & "|" & sWaarde14 & "|" & sWaarde15
        ' A total of only blank fields stays blank instead of becoming "0". One filled field, even
        ' "0", gives a numeric result.
        If sWaarden.Replace("|", "") = "" Then
            AlgemeneOpTelling = ""
        Else
            aWaarden = sWaarden.Split("|"c)
            dTotaal = 0
            For ixWaarde = 0 To aWaarden.Length - 1
                sWaarde = aWaarden(ixWaarde).ToString
                If sWaarde = "" Then
                Else
                    dTotaal = dTotaal + HaalWaarde(sWaarde)
                End If
            Next
            ' The total is formatted with the current culture, the same culture HaalWaarde parses
            ' with. A result can therefore be passed on as input to a higher total. Example: "12",
            ' "", "30" gives "42".
            AlgemeneOpTelling = dTotaal.ToString
        End If
    End Function

    Private Function HaalWaarde(ByVal sWaarde As String) As Double
        ' A blank field counts as 0. Any other text is converted with CType using the current
        ' culture, and text that is not a number throws.
        If sWaarde = "" Then
            HaalWaarde = 0
        Else
            HaalWaarde = CType(sWaarde, Double)
        End If
    End Function

End Class
End Namespace
