''' <summary>
''' Holds independent helpers for the application: one turns a person's rows in Verantwoordelijken
''' into a single role code, two rewrite free text (Dutch spelling repairs plus character filtering,
''' and line breaks before enumeration markers), and one loads data and opens a local RDLC report in
''' a new ReportWindow. The methods never call each other; the database work goes through the
''' BRANODEX.DataBase connection each caller passes in, not one held by the class. The text helpers
''' are chains of ordinal, case-sensitive Replace calls, so the order of the steps decides the
''' result. The only shared state is PMmisc, used for error dialogs, and the binding source field.
''' </summary>
Public Class ClsFuncties
    ''' <summary>
    ''' Used only by the Catch of GenereerUrenRapportInFrmReport to show the error dialog.
    ''' </summary>
    Private PMmisc As New BRANODEX.Miscelaneous

    ''' <summary>
    ''' Returns one role code for the person, or an empty string when none of the known codes is
    ''' found (including when the person has no rows at all).
    ''' </summary>
    Public Function BepaalGebruikersStatus(ByVal PMdbCloneConn1 As BRANODEX.DataBase, ByVal iPersoonID As Integer) As String

        Dim strSQL As String = " SELECT Code FROM Verantwoordelijken WHERE PersoonID=" & iPersoonID & ""

        Dim datareader As Odbc.OdbcDataReader = PMdbCloneConn1.GetReader(strSQL)
        Dim b_uitvoerend As Boolean = False
        Dim b_contactpunt As Boolean = False
        Dim b_artikelWet As Boolean = False
        Dim b_administratief_medewerker As Boolean = False
        ' A person can hold several rows; each flag records whether a code appeared at least once,
        ' and the comparisons are exact, so "uv" or "UV " set nothing.
        While datareader.Read
            If datareader("Code").ToString = "UV" Then
                b_uitvoerend = True
            End If
            If datareader("Code").ToString = "CT" Then
                b_contactpunt = True
            End If
            ' MV is folded into the same flag as AW, so a person with only MV comes back as "AW".
            If datareader("Code").ToString = "AW" Or datareader("Code").ToString = "MV" Then
                b_artikelWet = True
            End If
            If datareader("Code").ToString = "ACN" Then
                b_administratief_medewerker = True
            End If
        End While
        datareader.Close()

        ' The checks below run from lowest to highest priority, each overwriting the previous one,
        ' so ACN beats AW, AW beats CT and CT beats UV. Example: rows UV and CT give "CT"; rows CT
        ' and MV give "AW".
        Dim sGebruikersStatus As String = ""

        If b_uitvoerend Then
            sGebruikersStatus = "UV"
        End If
        If b_contactpunt Then
            sGebruikersStatus = "CT"
        End If
        If b_artikelWet Then
            sGebruikersStatus = "AW"
        End If
        If b_administratief_medewerker Then
            sGebruikersStatus = "ACN"
        End If


        Return sGebruikersStatus
    End Function

    ''' <summary>
    ''' Repairs common Dutch misspellings, then, unless b_ASCIIcheck is False, replaces every
    ''' character outside an allowed set with a space. Example: "de client is beeindigd" becomes "de
    ''' cliënt is beëindigd".
    ''' </summary>
    Public Function AP_ASCIIconversie(ByVal sOrigineleWaarde As String, Optional b_ASCIIcheck As Boolean = True) As String

        'conversie van woorden met fouten
        sOrigineleWaarde = sOrigineleWaarde.Replace("beindig", "beëindig")
        ' Replace is case-sensitive, so only lowercase forms are repaired here; Client/Clint below
        ' are the only words handled in both cases.
        sOrigineleWaarde = sOrigineleWaarde.Replace("beeindig", "beëindig")
        sOrigineleWaarde = sOrigineleWaarde.Replace("bedig", "beëdig")
        sOrigineleWaarde = sOrigineleWaarde.Replace("beedig", "beëdig")
        sOrigineleWaarde = sOrigineleWaarde.Replace("geindigd", "geëindigd")
        sOrigineleWaarde = sOrigineleWaarde.Replace("geeindigd", "geëindigd")

        sOrigineleWaarde = sOrigineleWaarde.Replace("client", "cliënt")
        sOrigineleWaarde = sOrigineleWaarde.Replace("Client", "Cliënt")
        sOrigineleWaarde = sOrigineleWaarde.Replace("clint", "cliënt")
        sOrigineleWaarde = sOrigineleWaarde.Replace("Clint", "Cliënt")

        sOrigineleWaarde = sOrigineleWaarde.Replace("inancile", "inanciële")
        sOrigineleWaarde = sOrigineleWaarde.Replace("inanciele", "inanciële")

        sOrigineleWaarde = sOrigineleWaarde.Replace("aterile", "ateriële")
        sOrigineleWaarde = sOrigineleWaarde.Replace("ateriele", "ateriële")

        sOrigineleWaarde = sOrigineleWaarde.Replace("inisterile", "inisteriële")
        sOrigineleWaarde = sOrigineleWaarde.Replace("inisteriele", "inisteriële")

        sOrigineleWaarde = sOrigineleWaarde.Replace("fficiele", "fficiële")
        sOrigineleWaarde = sOrigineleWaarde.Replace("fficile", "fficiële")

        sOrigineleWaarde = sOrigineleWaarde.Replace("opien", "opieën")
        sOrigineleWaarde = sOrigineleWaarde.Replace("opieen", "opieën")

        sOrigineleWaarde = sOrigineleWaarde.Replace("nota's", "facturen")
        sOrigineleWaarde = sOrigineleWaarde.Replace("notas", "facturen")
        sOrigineleWaarde = sOrigineleWaarde.Replace("notaas", "facturen")

        ' These only match between two spaces, so a word at the very start or end of the text is
        ' left alone.
        sOrigineleWaarde = sOrigineleWaarde.Replace(" 'n ", " een ")
        sOrigineleWaarde = sOrigineleWaarde.Replace(" n ", " een ")
        sOrigineleWaarde = sOrigineleWaarde.Replace(" 't ", " het ")
        sOrigineleWaarde = sOrigineleWaarde.Replace(" t ", " het ")

        ' The first step inserts the ë after any letter, so "geemporteerd" and "emporteerd" both
        ' end up as "eïmporteerd"; the second catches text that already had the extra e.
        sOrigineleWaarde = sOrigineleWaarde.Replace("emporteerd", "eïmporteerd")
        sOrigineleWaarde = sOrigineleWaarde.Replace("eimporteerd", "eïmporteerd")
        sOrigineleWaarde = sOrigineleWaarde.Replace("gexporteerd", "geëxporteerd")
        sOrigineleWaarde = sOrigineleWaarde.Replace("eexporteerd", "eëxporteerd")

        sOrigineleWaarde = sOrigineleWaarde.Replace("gerfd", "geërfd")
        sOrigineleWaarde = sOrigineleWaarde.Replace("geerfd", "geërfd")

        sOrigineleWaarde = sOrigineleWaarde.Replace("rincipile", "rincipiële")
        sOrigineleWaarde = sOrigineleWaarde.Replace("rincipiele", "rincipiële")

        sOrigineleWaarde = sOrigineleWaarde.Replace(" priv ", " privé ")
        sOrigineleWaarde = sOrigineleWaarde.Replace(" prive ", " privé ")

        sOrigineleWaarde = sOrigineleWaarde.Replace("ssentile", "ssentiële")
        sOrigineleWaarde = sOrigineleWaarde.Replace("ssentiele", "ssentiële")

        sOrigineleWaarde = sOrigineleWaarde.Replace(" reeel ", " reëel ")
        sOrigineleWaarde = sOrigineleWaarde.Replace(" reel ", " reëel ")

        sOrigineleWaarde = sOrigineleWaarde.Replace(" rele ", " reële ")
        sOrigineleWaarde = sOrigineleWaarde.Replace(" reele ", " reële ")

        sOrigineleWaarde = sOrigineleWaarde.Replace("zolas", "zoals")

        sOrigineleWaarde = sOrigineleWaarde.Replace("otarile", "otariële")
        sOrigineleWaarde = sOrigineleWaarde.Replace("otariele", "otariële")

        sOrigineleWaarde = sOrigineleWaarde.Replace("ategorien", "ategorieën")
        sOrigineleWaarde = sOrigineleWaarde.Replace("ategorieen", "ategorieën")

        sOrigineleWaarde = sOrigineleWaarde.Replace(" aa nde ", " aan de ")
        sOrigineleWaarde = sOrigineleWaarde.Replace(" aand e ", " aan de ")

        sOrigineleWaarde = sOrigineleWaarde.Replace(" acord", " accord")

        sOrigineleWaarde = sOrigineleWaarde.Replace("nderzins", "nderszins")

        sOrigineleWaarde = sOrigineleWaarde.Replace("apartement", "appartement")

        sOrigineleWaarde = sOrigineleWaarde.Replace("edrijfsschap", "edrijfschap")

        sOrigineleWaarde = sOrigineleWaarde.Replace("urgelijk", "urgerlijk")

        sOrigineleWaarde = sOrigineleWaarde.Replace("arriëre", "arrière")
        sOrigineleWaarde = sOrigineleWaarde.Replace("arrire", "arrière")
        sOrigineleWaarde = sOrigineleWaarde.Replace("arriere", "arrière")

        sOrigineleWaarde = sOrigineleWaarde.Replace("oncure", "oncurre")

        sOrigineleWaarde = sOrigineleWaarde.Replace("nigzins", "nigszins")

        sOrigineleWaarde = sOrigineleWaarde.Replace("aillisement", "aillissement")
        sOrigineleWaarde = sOrigineleWaarde.Replace("ailissement", "aillissement")

        sOrigineleWaarde = sOrigineleWaarde.Replace("erechterlijke", "erechtelijke")

        sOrigineleWaarde = sOrigineleWaarde.Replace("ezamelijk", "ezamenlijk")

        sOrigineleWaarde = sOrigineleWaarde.Replace(" hte ", " het ")

        sOrigineleWaarde = sOrigineleWaarde.Replace("kredit", "credit")

        sOrigineleWaarde = sOrigineleWaarde.Replace("nochthans", "nochtans")

        sOrigineleWaarde = sOrigineleWaarde.Replace("nummeriek", "numeriek")

        sOrigineleWaarde = sOrigineleWaarde.Replace("nmiddelijk", "nmiddellijk")

        sOrigineleWaarde = sOrigineleWaarde.Replace("recu", "reçu")
        sOrigineleWaarde = sOrigineleWaarde.Replace(" reu ", " reçu ")

        sOrigineleWaarde = sOrigineleWaarde.Replace("evenue", "evenu")

        ' Apostrophes are stripped only after the " 'n ", " 't " and "nota's" rules above have
        ' used them; moving this line up would make those patterns never match.
        sOrigineleWaarde = sOrigineleWaarde.Replace("'", "")

        Dim sMetASCIIfoutjes = ""
        Dim sChar As String
        Dim ichar As Integer

        ' Builds the result one character at a time; the listed accented letters are always kept,
        ' whether or not the character check is on.
        For i = 0 To sOrigineleWaarde.Length - 1
            sChar = sOrigineleWaarde.Substring(i, 1)

            If sChar = "ë" Or sChar = "é" Or sChar = "è" Or sChar = "ü" Or sChar = "ö" Or sChar = "ï" Or sChar = "ç" Then
                sMetASCIIfoutjes += sChar
            Else
                If b_ASCIIcheck Then
                    ichar = AscW(sChar)
                    ' Kept: space, !, ( ), comma, -, ., digits, : ; < = > ?, letters, _ and
                    ' carriage return (13). Blanked: other control characters such as tab and line
                    ' feed, " # $ % & ', * +, /, @, [ \ ] ^, `, { | } ~ and delete, and everything
                    ' from code 167 up. Example: "a@b" gives "a b", and a CR LF pair becomes CR
                    ' plus a space. Codes 128 to 166 pass through.
                    If (ichar >= 0 And ichar <= 12) Or (ichar >= 14 And ichar <= 31) Or (ichar >= 34 And ichar <= 39) Or
                       (ichar >= 42 And ichar <= 43) Or
                       ichar = 47 Or
                       ichar = 64 Or
                       (ichar >= 91 And ichar <= 94) Or
                       ichar = 96 Or
                       (ichar >= 123 And ichar <= 127) Or
                       ichar >= 167 Then
                        sChar = " " 'blanco maken
                    End If
                End If
                sMetASCIIfoutjes += sChar
            End If
        Next

        Return sMetASCIIfoutjes


    End Function


    ''' <summary>
    ''' Inserts Environment.NewLine before list markers (a to f, 1 or -) that follow a colon or full
    ''' stop, or stand alone between spaces. Example: "volgt:a) eerste" becomes "volgt:" + newline +
    ''' "a) eerste".
    ''' </summary>
    Public Function AP_OpsommingCarrierReturn(ByVal sOrigineleWaarde As String) As String

        sOrigineleWaarde = sOrigineleWaarde.Replace(":a", ":" & Environment.NewLine & "a")
        sOrigineleWaarde = sOrigineleWaarde.Replace(":1", ":" & Environment.NewLine & "1")
        sOrigineleWaarde = sOrigineleWaarde.Replace(":-", ":" & Environment.NewLine & "-")

        sOrigineleWaarde = sOrigineleWaarde.Replace(".-", "." & Environment.NewLine & "-")

        ' The spaced forms run before the bare ".a" and " a " rules; once a newline sits after the
        ' full stop, those later patterns no longer match the same spot, so no marker gets a
        ' second break.
        sOrigineleWaarde = sOrigineleWaarde.Replace(". a ", "." & Environment.NewLine & "a ")
        sOrigineleWaarde = sOrigineleWaarde.Replace(". b ", "." & Environment.NewLine & "b ")
        sOrigineleWaarde = sOrigineleWaarde.Replace(". c ", "." & Environment.NewLine & "c ")
        sOrigineleWaarde = sOrigineleWaarde.Replace(". d ", "." & Environment.NewLine & "d ")
        sOrigineleWaarde = sOrigineleWaarde.Replace(". e ", "." & Environment.NewLine & "e ")
        sOrigineleWaarde = sOrigineleWaarde.Replace(". f ", "." & Environment.NewLine & "f ")

        sOrigineleWaarde = sOrigineleWaarde.Replace(". a. ", "." & Environment.NewLine & "a. ")
        sOrigineleWaarde = sOrigineleWaarde.Replace(". b. ", "." & Environment.NewLine & "b. ")
        sOrigineleWaarde = sOrigineleWaarde.Replace(". c. ", "." & Environment.NewLine & "c. ")
        sOrigineleWaarde = sOrigineleWaarde.Replace(". d. ", "." & Environment.NewLine & "d. ")
        sOrigineleWaarde = sOrigineleWaarde.Replace(". e. ", "." & Environment.NewLine & "e. ")
        sOrigineleWaarde = sOrigineleWaarde.Replace(". f. ", "." & Environment.NewLine & "f. ")


        sOrigineleWaarde = sOrigineleWaarde.Replace(".a", "." & Environment.NewLine & "a")
        sOrigineleWaarde = sOrigineleWaarde.Replace(".b", "." & Environment.NewLine & "b")
        sOrigineleWaarde = sOrigineleWaarde.Replace(".c", "." & Environment.NewLine & "c")
        sOrigineleWaarde = sOrigineleWaarde.Replace(".d", "." & Environment.NewLine & "d")
        sOrigineleWaarde = sOrigineleWaarde.Replace(".e", "." & Environment.NewLine & "e")
        sOrigineleWaarde = sOrigineleWaarde.Replace(".f", "." & Environment.NewLine & "f")


        ' Here the space in front of the marker is replaced by the newline rather than kept, e.g.
        ' "x b y" becomes "x" + newline + "b y".
        sOrigineleWaarde = sOrigineleWaarde.Replace(" a ", Environment.NewLine & "a ")
        sOrigineleWaarde = sOrigineleWaarde.Replace(" b ", Environment.NewLine & "b ")
        sOrigineleWaarde = sOrigineleWaarde.Replace(" c ", Environment.NewLine & "c ")
        sOrigineleWaarde = sOrigineleWaarde.Replace(" d ", Environment.NewLine & "d ")
        sOrigineleWaarde = sOrigineleWaarde.Replace(" e ", Environment.NewLine & "e ")
        sOrigineleWaarde = sOrigineleWaarde.Replace(" f ", Environment.NewLine & "f ")

        Return sOrigineleWaarde

    End Function
    Friend WithEvents tblRubriekenBindingSource As System.Windows.Forms.BindingSource


    ''' <summary>
    ''' Shows a report window; the data comes from strSQL when one is given, otherwise from the dt
    ''' the caller passed. Any failure is reported in a dialog and not rethrown, so the caller
    ''' cannot tell whether the window opened.
    ''' </summary>
    Public Sub GenereerUrenRapportInFrmReport(ByVal PMdbCloneConn1 As BRANODEX.DataBase, ByVal sDataTableName As String, ByVal sReportDataSourceName As String, ByVal sReportName As String, ByVal sParameterTitel As String, ByVal sCriteriaString As String, Optional strSQL As String = "", Optional dt As DataTable = Nothing)

        Try

            ' Two-digit day and month and a four-digit year, joined by dashes, passed to the
            ' report as text.
            Dim sAanmaakDatum As String = Date.Today.ToString("dd-MM-yyyy")

            ' A non-empty query replaces whatever dt was passed with a fresh table named
            ' sDataTableName, filled by GetData.
            If strSQL <> "" Then
                dt = New DataTable(sDataTableName)
                PMdbCloneConn1.GetData(strSQL, dt)
            End If

            Dim FrmUrenrapportview = New ReportWindow()

            ' Reset clears any earlier report definition and data from the viewer before this one
            ' is configured.
            FrmUrenrapportview.wfReportViewer.Reset()

            Dim rptDSource As New Microsoft.Reporting.WinForms.ReportDataSource
            rptDSource.Name = sReportDataSourceName


            rptDSource.Value = Me.tblRubriekenBindingSource
            FrmUrenrapportview.wfReportViewer.LocalReport.DataSources.Add(rptDSource)

            FrmUrenrapportview.wfReportViewer.LocalReport.ReportEmbeddedResource = ""
            FrmUrenrapportview.wfReportViewer.LocalReport.DataSources.Clear()
            ' The name must match the dataset name declared in the RDLC, or the report's data
            ' regions find no data.
            FrmUrenrapportview.wfReportViewer.LocalReport.DataSources.Add(New Microsoft.Reporting.WinForms.ReportDataSource(sReportDataSourceName, dt))


            ' The report must be an embedded resource under this root namespace. For example,
            ' sReportName "Uren" loads "EvvoZa.Uren.rdlc".
            FrmUrenrapportview.wfReportViewer.LocalReport.ReportEmbeddedResource = "EvvoZa." & sReportName & ".rdlc"

            Dim params As New List(Of Microsoft.Reporting.WinForms.ReportParameter)() ' array voor parameters
            params.Clear()

            ' The third argument marks the parameter as not visible, so the viewer shows no prompt
            ' for it; each name must be one the report declares, otherwise SetParameters fails and
            ' the Catch below reports it.
            params.Add(New Microsoft.Reporting.WinForms.ReportParameter("Titel", sParameterTitel, False)) 'parameter met naam
            params.Add(New Microsoft.Reporting.WinForms.ReportParameter("Aanmaakdatum", sAanmaakDatum, False))
            params.Add(New Microsoft.Reporting.WinForms.ReportParameter("UserID", App.PersoneelsID, False))
            params.Add(New Microsoft.Reporting.WinForms.ReportParameter("CriteriaString", sCriteriaString, False))

            'Taal parameter (engels-nederlands)
            params.Add(New Microsoft.Reporting.WinForms.ReportParameter("ParamLanguage", System.Threading.Thread.CurrentThread.CurrentUICulture.Name))

            'Rapportparameters initialiseren
            FrmUrenrapportview.wfReportViewer.LocalReport.SetParameters(params)

            'Rapportverversing
            FrmUrenrapportview.wfReportViewer.ProcessingMode = Microsoft.Reporting.WinForms.ProcessingMode.Local
            ' Opens in print layout at full-page zoom rather than the default interactive view.
            FrmUrenrapportview.wfReportViewer.SetDisplayMode(Microsoft.Reporting.WinForms.DisplayMode.PrintLayout)
            FrmUrenrapportview.wfReportViewer.ZoomMode = Microsoft.Reporting.WinForms.ZoomMode.FullPage

            ' Show does not block, so the method returns while the report window stays open.
            FrmUrenrapportview.Show()
            FrmUrenrapportview.BringIntoView()

        Catch ex As Exception
            ' The .NET message appears both in the dialog text and as the second argument.
            PMmisc.msgBoxError("Er is een fout opgetreden bij het genereren van rapportgegevens!" & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Nothing)
        End Try


    End Sub


End Class
