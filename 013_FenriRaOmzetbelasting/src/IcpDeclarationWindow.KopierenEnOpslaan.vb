Imports System.IO
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Input

Partial Public Class IcpDeclarationWindow
    Inherits Window


#Region "Procedures Popup KopieerICP"


    Private Sub cmdPopupCorrectiePeriodeBevestigen_Click(sender As Object, e As RoutedEventArgs)
        ' Het bevestigen van de correctieperiode

        Dim cbiCorrectieJaar As ComboBoxItem = DirectCast(cmbPopupCorrectiePeriodeJaar.SelectedItem, ComboBoxItem)

        ' Controleer eerst of op de juiste manier het correctietijdvak en het correctiejaar zijn gekozen
        If DirectCast(cmbPopupCorrectiePeriodeTijdvak.SelectedItem, ComboBoxItem) Is Nothing Or cbiCorrectieJaar Is Nothing Then
            ' Sluit de pop-up niet af...
            Exit Sub
        End If

        Dim sMessage As String = ""

        ' Begindatum en einddatum niet in de toekomst
        If DirectCast(txtPopupCorrectiePeriodeEinddatum, DatePicker).SelectedDate >= Date.Today Then
            sMessage &= "De einddatum van de correctieperiode mag niet in de toekomst liggen." & System.Environment.NewLine & System.Environment.NewLine
        End If

        ' Begindatum en einddatum mogen niet gelijk zijn aan de begin- en einddatum van de aangifteperiode
        If (DirectCast(txtPopupCorrectiePeriodeBegindatum, DatePicker).SelectedDate = DirectCast(txtOpgaafBegindatum, DatePicker).SelectedDate Or
            DirectCast(txtPopupCorrectiePeriodeEinddatum, DatePicker).SelectedDate = DirectCast(txtOpgaafEinddatum, DatePicker).SelectedDate) Then
            sMessage &= "Zowel de begindatum als de einddatum van de correctieperiode mag niet gelijk zijn aan de begindatum," & _
                    " respectievelijk de einddatum van de aangifteperiode." & System.Environment.NewLine & System.Environment.NewLine
        End If

        If sMessage <> "" Then
            sMessage &= "U kunt geen correctie doen voor de gekozen periode."
            ' StaysOpen is raised while the message box has focus so the popup does not close when
            ' it loses focus. It is lowered again afterwards so a click outside closes it as
            ' usual.
            PopupCorrectiePeriode.StaysOpen = True
            PMmisc.Information(sMessage, Me)
            PopupCorrectiePeriode.StaysOpen = False
            Exit Sub
        End If

        ' De intelligentie zetten
        Dim iJaar As Integer = CInt(cbiCorrectieJaar.Content.ToString)
        ' Period type codes are month 0, quarter 1, year 2 and two months 4. With no box checked
        ' the value stays 0, the same as month.
        Dim iCorrectieperiode As Integer = 0
        If chkPopupCorrectiePeriodeMaand.IsChecked Then
            iCorrectieperiode = 0
        ElseIf chkPopupCorrectiePeriodeKwartaal.IsChecked Then
            iCorrectieperiode = 1
        ElseIf chkPopupCorrectiePeriodeJaar.IsChecked Then
            iCorrectieperiode = 2
        ElseIf chkPopupCorrectiePeriode2Maands.IsChecked Then
            iCorrectieperiode = 4
        End If
        ' Tijdvak is one-based, so the first item in the list gives 1. The selection was checked
        ' above, so the index is never -1.
        Dim iTijdvak As Integer = cmbPopupCorrectiePeriodeTijdvak.SelectedIndex + 1

        ' De waarden uit de pop-up overnemen naar de datarow.
        DirectCast(txtICPBegindatum, DatePicker).SelectedDate = DirectCast(txtPopupCorrectiePeriodeBegindatum, DatePicker).SelectedDate
        DirectCast(txtICPEinddatum, DatePicker).SelectedDate = DirectCast(txtPopupCorrectiePeriodeEinddatum, DatePicker).SelectedDate
        ZetDataRowWaardeICP(DirectCast(txtICPBegindatum, DatePicker).SelectedDate, "Begindatum", "")
        ZetDataRowWaardeICP(DirectCast(txtICPEinddatum, DatePicker).SelectedDate, "Einddatum", "")
        ZetDataRowWaardeICP(iJaar, "Jaar", "")
        ZetDataRowWaardeICP(iTijdvak, "Tijdvak", "")
        ZetDataRowWaardeICP(iCorrectieperiode, "Aangifteperiode", "")

        ' De pop-up verbergen:
        PopupCorrectiePeriode.IsOpen = False

    End Sub

    Private Sub cmdPopupKopieerMark_Click(sender As Object, e As RoutedEventArgs)
        ' Een melding markeren:
        MarkeerDemarkeer(True)
    End Sub

    Private Sub cmdPopupKopieerDeMark_Click(sender As Object, e As RoutedEventArgs)
        ' Het markeren van een melding ongedaan maken
        MarkeerDemarkeer(False)
    End Sub

    Private Sub MarkeerDemarkeer(ByVal bMarkeer As Boolean)
        ' Alles markeren of de markering verwijderen

        If DirectCast(lvwKopieerICP, ItemsControl).HasItems Then

            If bMarkeer Then
                ' Select returns a fixed array, so changing IsKopieer inside the loop does not
                ' change which rows are visited. Only rows not yet in the target state are
                ' touched.
                Dim rows As DataRow() = PMdtKopieer.Select("IsKopieer=0")
                For i As Integer = 0 To rows.Length - 1
                    rows(i)("IsKopieer") = 1
                Next
            Else
                Dim rows As DataRow() = PMdtKopieer.Select("IsKopieer=1")
                For i As Integer = 0 To rows.Length - 1
                    rows(i)("IsKopieer") = 0
                Next
            End If

        End If

    End Sub

    Private Sub cmdPopupKopieerBevestigen_Click(sender As Object, e As RoutedEventArgs)
        ' De gemarkeerde ICP-regels kopiëren

        ' Check of er iets gemarkeerd is
        Dim rows As DataRow() = PMdtKopieer.Select("IsKopieer=1")
        If rows.Length = 0 Then
            ' Sluit de pop-up niet af...
            PopupKopieer.StaysOpen = True
            ' Uses the same StaysOpen handling as the correction period popup.
            PMmisc.Information("Er zijn geen regels gemarkeerd om te kopiëren.", Me)
            PopupKopieer.StaysOpen = False
            Exit Sub
        End If

        Mouse.OverrideCursor = Cursors.Wait

        ' Gemarkeerde regels toevoegen aan dtICP
        For Each oDRow As DataRow In rows

            ' Each copy gets a new GUID and empty amounts, so the amounts must be entered again.
            ' Country, VAT number, customer and validation status carry over from the source row.
            Dim oNewDRow As DataRow = virtualPMdtICPMeervoudig.NewRow()
            oNewDRow("GUID") = System.Guid.NewGuid().ToString()
            oNewDRow("SuppliesAmount") = ""
            oNewDRow("ServicesAmount") = ""
            oNewDRow("SuppliesABCAmount") = ""
            oNewDRow("CountryCodeISOEC") = oDRow("CountryCodeISOEC").ToString
            oNewDRow("VATIdentificationNumberNational") = oDRow("VATIdentificationNumberNational").ToString
            oNewDRow("Afnemer") = oDRow("Afnemer").ToString
            oNewDRow("AfnemerAdres") = oDRow("AfnemerAdres").ToString
            oNewDRow("IsGevalideerd") = CType(oDRow("IsGevalideerd"), Boolean)
            oNewDRow("DatumValidatie") = oDRow("DatumValidatie")

            ' Without a selected opgaaf the period fields stay empty, and sending is blocked until
            ' they are filled in.
            If Not currentOpgaafDataRow Is Nothing Then
                oNewDRow("Begindatum") = CType(currentOpgaafDataRow("Begindatum"), Date)
                oNewDRow("Einddatum") = CType(currentOpgaafDataRow("Einddatum"), Date)
                ' Jaar comes from _opgaafYear, not from the opgaaf row.
                oNewDRow("Jaar") = _opgaafYear
                oNewDRow("Tijdvak") = CType(currentOpgaafDataRow("Tijdvak"), Integer)
                oNewDRow("Aangifteperiode") = CType(currentOpgaafDataRow("Aangifteperiode"), Integer)
            End If
            virtualPMdtICPMeervoudig.Rows.Add(oNewDRow)
        Next

        ' Totalen opnieuw berekenen
        BerekenTotalenICP()

        Mouse.OverrideCursor = Nothing

        ' De popup afsluiten
        PopupKopieer.IsOpen = False

    End Sub


#End Region


#Region "Procedures Werken met Data"


    ''' <summary>
    ''' Clear removes the rows of every table but keeps the tables and columns, which the schemaless
    ''' read in InlezenDataXML depends on.
    ''' </summary>
    Private Sub OpschonenDataSet()
        ' Opruimen DataSet

        ' Verwijder de aanwezige datarows
        PMdsXbrl.Clear()

    End Sub

    Private Sub ZettenEnInlezenNieuweOpgaaf()
        ' Any exception ends loading with a message when an opgaaf is selected, and the steps
        ' after the failing one are skipped.
        Try
            ' ************************************
            '
            '   Zetten nieuwe opgaaf
            '   Zichtbaarheid opgaaf ICP verzenden
            '   Inlezen gekozen opgaaf
            '
            ' ************************************

            currentOpgaafDataRow = PMmisc.GetSelectedDataRowFromListView(lvwOpgaven)
            Dim GekozenOpgaaf As DataRow = currentOpgaafDataRow

            ' De public variables zetten:
            iActieveOpgaaf = CInt(PMmisc.GetValueFromSelectedRow(GekozenOpgaaf, "ID"))

            ' Controleren of de opgaaf al eerder is verzonden
            bVerzonden = CheckVerzonden(False)

            '' Als opgaaf al verzonden is, knoppen van verzenden onzichtbaar maken
            currentICPDataRow = Nothing
            ' Runs after bVerzonden is set, because the send buttons depend on whether the opgaaf
            ' was already sent.
            ZichtbaarheidOpgaafVerzenden()
            ZetLabelsOpgaaf()


            ' De ICP-regels inlezen bij de opgaaf
            If Not InlezenDataXML(iActieveOpgaaf) Then
                ' Opslaan van de datatabel en - setmap met ICP-regels. Dit is slechts een deel van de XBRL omzetbelastingaangifte en wordt opgeslagen bij de omzetbelastingmelding.
                txtOpmerking.Text = CStr(PMdb.GetValue("Opmerking", "tblICP", "ID=" & iActieveOpgaaf, ""))
                OpslaanDataXML(iActieveOpgaaf)
            End If

            ' De totalen berekenen:
            BerekenTotalenICP()

            If GekozenOpgaaf Is Nothing Then
                ' Er is geen geselecteerde opgaaf
            Else

                ' Opgaaf, correctieperiode en opmerking tonen
                DirectCast(txtOpgaafBegindatum, DatePicker).SelectedDate = CDate(GekozenOpgaaf("Begindatum"))
                DirectCast(txtOpgaafEinddatum, DatePicker).SelectedDate = CDate(GekozenOpgaaf("Einddatum"))

                Try
                    ' Tijdvak is padded to two digits, and the third and fourth characters of the
                    ' year are used. Tijdvak 3 gives "ICP-", those two digits and "T03"; Tijdvak
                    ' 11 gives "T11".
                    Dim sTijdvak As String = GekozenOpgaaf("Tijdvak").ToString
                    If sTijdvak.Length = 1 Then
                        sTijdvak = "0" & sTijdvak
                    End If
                    sTijdvak = "T" & sTijdvak
                    txtMessageReferenceSupplierICP.Text = "ICP-" & _opgaafYear.ToString.Substring(2, 2) & sTijdvak
                Catch ex As Exception
                    ' Used when reading Tijdvak fails. The year part still needs a year of at
                    ' least four characters.
                    txtMessageReferenceSupplierICP.Text = "ICP-" & _opgaafYear.ToString.Substring(2, 2) & "00-00"
                End Try

                ' This remark is the baseline that CheckZijnErWijzigingen compares txtOpmerking
                ' against.
                Dim sOpmerking As String = CStr(PMdb.GetValue("Opmerking", "tblICP", "ID=" & iActieveOpgaaf, ""))
                txtOpmerking.Text = sOpmerking
                pub_Opmerking = sOpmerking
            End If
        Catch ex As Exception
            ' With no opgaaf selected (e.g. the selected one was deselected) the ID conversion
            ' fails; that ends loading without a message.
            If currentOpgaafDataRow IsNot Nothing Then
                PMmisc.Information("Er is iets fout gegaan bij het inlezen van de opgaaf:" & Environment.NewLine & Environment.NewLine & ex.Message, Me)
            End If
        End Try

    End Sub

#End Region


#Region "Procedures DataXML"


    ''' <summary>
    ''' Returns True only when the record already holds data. The dataset is cleared first in both
    ''' cases, so an empty record leaves empty tables.
    ''' </summary>
    Private Function InlezenDataXML(ByVal iID As Integer) As Boolean
        ' Inlezen Data XML

        ' Waarden uit database DataXML halen
        Dim sDataXML As String = CStr(PMdb.GetValue("Data", "tblICP", "ID=" & iID, ""))

        Mouse.OverrideCursor = Cursors.Wait

        ' De vorige gegevens schonen
        OpschonenDataSet()

        If sDataXML <> "" Then

            Dim sr As StringReader = New StringReader(sDataXML)
            ' IgnoreSchema reads the data into the tables and columns PMdsXbrl already has, and
            ' elements that do not fit are skipped. The stored XML holds no schema of its own.
            PMdsXbrl.ReadXml(sr, XmlReadMode.IgnoreSchema)
            ' Accepting here marks the loaded rows as unchanged, so HasChanges reports only edits
            ' made afterwards.
            PMdsXbrl.AcceptChanges()
            InlezenDataXML = True
        Else
            ' Er is nog niets eerder ingevuld
            InlezenDataXML = False
        End If

        PMmisc.DoEvents()

        Mouse.OverrideCursor = Nothing

    End Function

    Private Sub OpslaanIndienNodig()

        'Controleren of dit nodig is
        If iActieveOpgaaf = 0 Then
            ' An iActieveOpgaaf of 0 means no opgaaf is selected, so there is nothing to save.
            Exit Sub
        End If

        'Controleren of er wijzigingen zijn
        If Not CheckZijnErWijzigingen() Then
            Exit Sub
        End If

        'Opslaan gegevens
        OpslaanDataXML(iActieveOpgaaf)

    End Sub

    Private Sub OpslaanDataXML(ByVal iID As Integer)

        Mouse.OverrideCursor = Cursors.Wait

        ' De volgende kolom uit de dataset verwijderen:
        '______	(Datum validatie)
        Dim ds As DataSet = PMdsXbrl.Copy
        Try
            For Each dt As DataTable In ds.Tables
                If dt.Columns.Contains("______") Then
                    ' DatumValidatie
                    dt.Columns.Remove("______")
                End If
            Next
        Catch ex As Exception
        End Try

        ' De dataset omzetten naar een unicode-xml-tekststring:
        Dim strwr As StringWriter = New StringWriter()
        ds.WriteXml(strwr, XmlWriteMode.IgnoreSchema)
        Dim sDataXML As String = strwr.ToString
        ds.Dispose()

        ' Alle te wijzigen velden opvoeren in de hashtable:
        Dim parameters As New Hashtable
        Dim criteria As New Hashtable
        criteria.Add("ID", iID)

        ' The column name is the control name without its first three characters, so txtOpmerking
        ' is stored as Opmerking. After a successful update pub_Opmerking becomes the baseline for
        ' the next change check.
        Dim sOpmerking As String = HaalEnZetWaardeInHashTable(parameters, txtOpmerking, True)

        ' Data van de opgaaf
        parameters.Add("Data", sDataXML)

        ' Database aanpassen via PMdb.UpdateRecords
        PMdb.UpdateRecords("tblICP", parameters, criteria)

        Mouse.OverrideCursor = Nothing

        ' Changes are accepted only after a successful update, so after a failed save
        ' CheckZijnErWijzigingen still reports unsaved data.
        If PMdb.ErrorCount > 0 Then
            PMmisc.Information("Er is iets fout gegaan bij het opslaan van de gegevens:" & Environment.NewLine & Environment.NewLine & _
                    PMdb.GetErrorMessages(False) & Environment.NewLine & Environment.NewLine & "De gegevens zijn niet opgeslagen", Me)
            Exit Sub
        Else
            ' De wijzigingen accepteren:
            PMdsXbrl.AcceptChanges()
            pub_Opmerking = sOpmerking
        End If

    End Sub

    ''' <summary>
    ''' Returns False on Cancel or when saving fails, which means the caller must stay on the
    ''' current opgaaf. Yes saves first and No drops the changes.
    ''' </summary>
    Private Function CheckOpslaan() As Boolean
        ' Controleren of er gegevens zijn die niet opgeslagen zijn.

        ' Er is geen geselecteerde opgaaf
        If iActieveOpgaaf = 0 Then
            Return True
        End If

        ' Controleren of er wijzigingen zijn
        If Not CheckZijnErWijzigingen() Then
            ' De datatable is niet gewijzigd
            Return True
        End If

        ' Er kan eerst nog een keuze gemaakt worden door deze pop-up
        Dim myMessageBoxButton As MessageBoxButton = MessageBoxButton.YesNoCancel
        Dim sMessage As String = "Wilt u de huidige opgaaf ICP opslaan?" & Environment.NewLine & Environment.NewLine & _
                "Indien u voor 'Nee' kiest gaan alle gewijzigde gegevens, nadat u de laatste keer heeft opgeslagen, verloren."
        Dim ResultNaarPage As System.Windows.MessageBoxResult = PMmisc.Question(sMessage, myMessageBoxButton, Me)
        If ResultNaarPage = MessageBoxResult.No Then
            ' Opslaan overslaan
        ElseIf ResultNaarPage = MessageBoxResult.Yes Then
            ' Opslaan
            OpslaanDataXML(iActieveOpgaaf)
            If PMdb.ErrorCount > 0 Then
                Return False
            End If
        ElseIf ResultNaarPage = MessageBoxResult.Cancel Then
            ' Terug naar de huidige pagina...
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Two sources count as changes: row states in PMdsXbrl, and the remark text compared with the
    ''' value last loaded or saved.
    ''' </summary>
    Private Function CheckZijnErWijzigingen() As Boolean
        ' Controleren of er wijzigingen zijn

        ' De dataset controleren
        If PMdsXbrl.HasChanges Then
            Return True
        End If

        ' De opmerking controleren
        If txtOpmerking.Text <> pub_Opmerking Then
            Return True
        End If

        Return False

    End Function


#End Region


#Region "Functies"


    ''' <summary>
    ''' Empty text adds the key with Nothing. For a number field, text that CLng cannot convert adds
    ''' no key at all. The trimmed text is returned in every case, and a key already in the table
    ''' makes Add throw.
    ''' </summary>
    Private Function HaalEnZetWaardeInHashTable(ByVal ht As Hashtable, ByVal myTextBox As TextBox, Optional ByVal bTypeString As Boolean = False) As String
        Dim sNaam As String = myTextBox.Name.Substring(3)
        Dim sWaarde As String = myTextBox.Text.Trim
        If sWaarde = "" Then
            ht.Add(sNaam, Nothing)
        Else
            Try
                If bTypeString Then
                    ht.Add(sNaam, sWaarde)
                Else
                    ht.Add(sNaam, CLng(sWaarde))
                End If
            Catch ex As Exception
            End Try
        End If
        Return sWaarde
    End Function

    ''' <summary>
    ''' Empty or non-numeric text counts as 0. IsNumeric and CDbl both follow the current culture,
    ''' so the decimal separator depends on the machine settings.
    ''' </summary>
    Private Function HaalWaarde(ByVal sWaarde As String) As Double
        If sWaarde = "" Or Not IsNumeric(sWaarde) Then
            Return 0.0
        Else
            Return CDbl(sWaarde)
        End If
    End Function

    ''' <summary>
    ''' Returns "" when every value is blank, so "nothing entered" stays distinct from zero.
    ''' Non-numeric values count as 0, so ("10", "abc", "5") gives "15". A value that contains "|"
    ''' is split into separate parts.
    ''' </summary>
    Private Function AlgemeneOpTelling(ByVal sWaarde1 As String, ByVal sWaarde2 As String, _
            Optional ByVal sWaarde3 As String = "", Optional ByVal sWaarde4 As String = "", Optional ByVal sWaarde5 As String = "", _
            Optional ByVal sWaarde6 As String = "", Optional ByVal sWaarde7 As String = "", Optional ByVal sWaarde8 As String = "", _
            Optional ByVal sWaarde9 As String = "", Optional ByVal sWaarde10 As String = "", Optional ByVal sWaarde11 As String = "", _
            Optional ByVal sWaarde12 As String = "", Optional ByVal sWaarde13 As String = "", Optional ByVal sWaarde14 As String = "", _
            Optional ByVal sWaarde15 As String = "") As String

        Dim sWaarden As String = sWaarde1 & "|" & sWaarde2 & "|" & sWaarde3 & "|" & sWaarde4 & "|" & sWaarde5 & "|" & sWaarde6 & "|" & _
                sWaarde7 & "|" & sWaarde8 & "|" & sWaarde9 & "|" & sWaarde10 & "|" & sWaarde11 & "|" & sWaarde12 & "|" & _
                sWaarde13 & "|" & sWaarde14 & "|" & sWaarde15

        If sWaarden.Replace("|", "") = "" Then
            Return ""
        End If

        ' Alle waarden ophalen
        Dim waarden() As String = sWaarden.Split("|"c)

        Dim dTotaal As Double = 0.0

        For i As Integer = 0 To waarden.Length - 1
            Dim sWaarde As String = waarden(i).ToString
            If sWaarde <> "" Then
                dTotaal += HaalWaarde(sWaarde)
            End If
        Next


        ' Het resultaat teruggeven naar de procedure
        Return dTotaal.ToString

    End Function

    ''' <summary>
    ''' The first value is the start and the others are subtracted, so ("100", "30", "", "20") gives
    ''' "50". A blank first value counts as 0, so ("", "30") gives "-30".
    ''' </summary>
    Private Function AlgemeneAfTrekking(ByVal sWaarde1 As String, ByVal sWaarde2 As String, _
            Optional ByVal sWaarde3 As String = "", Optional ByVal sWaarde4 As String = "", Optional ByVal sWaarde5 As String = "") As String

        Dim sWaarden As String = sWaarde1 & "|" & sWaarde2 & "|" & sWaarde3 & "|" & sWaarde4 & "|" & sWaarde5

        If sWaarden.Replace("|", "") = "" Then
            Return ""
        End If

        ' Alle waarden ophalen
        Dim waarden() As String = sWaarden.Split("|"c)

        ' Het totaal aanvullen vanaf de eerste waarde
        Dim dTotaal As Double = HaalWaarde(waarden(0).ToString)

        ' De volgende waarden aftrekken
        For i As Integer = 1 To waarden.Length - 1
            Dim sWaarde As String = waarden(i).ToString
            If sWaarde <> "" Then
                dTotaal = dTotaal - HaalWaarde(sWaarde)
            End If
        Next

        ' Het resultaat teruggeven aan de procedure
        Return dTotaal.ToString

    End Function


#End Region


    ''' <summary>
    ''' Every focus puts a stamped header above the existing remark. sOpmerkingNieuw records the
    ''' result so LostKeyboardFocus can tell whether anything was typed.
    ''' </summary>
    Private Sub txtOpmerking_GotFocus(sender As Object, e As RoutedEventArgs)
        sOpmerkingOud = txtOpmerking.Text
        Dim sText As String = "Door " & Application.PersoneelsID & " d.d. " & Format(DateTime.Now(), "d-M-yyyy HH:mm") & ":"
        Dim iPos As Integer = sText.Length + 1
        If txtOpmerking.Text = "" Then
            txtOpmerking.Text = sText & System.Environment.NewLine
        Else
            txtOpmerking.Text = sText & System.Environment.NewLine & System.Environment.NewLine & System.Environment.NewLine & txtOpmerking.Text
        End If
        txtOpmerking.SelectionStart = iPos
        sOpmerkingNieuw = txtOpmerking.Text
    End Sub

    Private Sub txtOpmerking_LostKeyboardFocus(ByVal sender As Object, ByVal e As System.Windows.Input.KeyboardFocusChangedEventArgs)
        ' When nothing was typed after the header, the remark from before the header is restored,
        ' so focusing alone leaves no stamp.
        If txtOpmerking.Text = sOpmerkingNieuw Then
            txtOpmerking.Text = sOpmerkingOud
        End If
    End Sub


    ''' <summary>
    ''' Checks run in stages. Blocking problems are gathered into one message, then duplicate lines
    ''' are checked, then unvalidated VAT numbers, which the user may accept. The send popup opens
    ''' only after all stages pass.
    ''' </summary>
    Private Sub cmdNaarVerzenden_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)
        Dim sMessage As String = ""
        Dim iCount As Integer = 0

        If Not lvwOpgaven.HasItems Then
            PMmisc.Information("De opgaaf ICP bevat geen gegevens. Wijzig dit eerst.", Me)
            Exit Sub
        End If

        ' Controleren dan wel alle ICP-regels waarden van supplies_amounts, sales_amounts of services_amounts bevatten
        ' Dat kan vanaf versie JarenInvoeren 2.0 geen nullwaarde meer zijn
        iCount = virtualPMdtICPMeervoudig.Select("" & _
                "SuppliesAmount=''" & " AND " & _
                "ServicesAmount=''" & " AND " & _
                "SuppliesABCAmount=''").Length
        ' A row counts only when all three amounts are exactly empty strings, which is how copied
        ' rows start out. A DBNull amount does not match ''.
        If iCount > 0 Then
            sMessage &= iCount.ToString & " ICP " & IIf(iCount = 1, "regel bevat", "regels bevatten") & " geen waarden voor zowel leveringen, diensten als ABC leveringen." & System.Environment.NewLine & System.Environment.NewLine
        End If

        ' Controleren of alle buitenlands informatie is ingevuld
        iCount = virtualPMdtICPMeervoudig.Select("" & _
                "CountryCodeISOEC=''" & " OR " & _
                "VATIdentificationNumberNational=''").Length
        If iCount > 0 Then
            sMessage &= "Bij " & iCount.ToString & " ICP " & IIf(iCount = 1, "regel ontbreekt", "regels ontbreken") & _
                    " de landcode of het BTW-identificatienummer." & System.Environment.NewLine & System.Environment.NewLine
        End If

        ' Bij supplies en services geen lege periodes toelaten.
        iCount = virtualPMdtICPMeervoudig.Select("Begindatum IS NULL OR Einddatum IS NULL").Length
        ' Rows copied while no opgaaf was selected have empty period fields and are counted here.
        ' The country checks in the Else branch run only when no row lacks a date.
        If iCount > 0 Then
            sMessage &= "Bij " & iCount.ToString & " ICP correctie " & IIf(iCount = 1, "regel ontbreekt", "regels ontbreken") & _
                    " de begin- en einddatum." & System.Environment.NewLine & System.Environment.NewLine
        Else
            Dim dDate As New Date(2020, 12, 31)
            ' GB is rejected for periods ending after the cut-off in dDate. XI is rejected below
            ' for periods starting before the new dDate and for any services amount.
            iCount = virtualPMdtICPMeervoudig.Select("Einddatum > '" & dDate & "' AND CountryCodeISOEC='GB'").Length
            If iCount > 0 Then
                sMessage &= "Bij " & iCount.ToString & " ICP " & IIf(iCount = 1, "regel", "regels") & " is de landcode 'GB (Verenigd Koninkrijk)' gebruikt in 2021." & System.Environment.NewLine & System.Environment.NewLine
            End If
            dDate = New Date(2021, 1, 1)
            iCount = virtualPMdtICPMeervoudig.Select("Begindatum < '" & dDate & "' AND CountryCodeISOEC='XI'").Length
            If iCount > 0 Then
                sMessage &= "Bij " & iCount.ToString & " ICP " & IIf(iCount = 1, "regel", "regels") & " is de landcode 'XI (Noord-Ierland)' gebruikt eerder dan 2021." & System.Environment.NewLine & System.Environment.NewLine
            End If
            iCount = virtualPMdtICPMeervoudig.Select("ServicesAmount<>'' AND CountryCodeISOEC='XI'").Length
            If iCount > 0 Then
                sMessage &= "Bij " & iCount.ToString & " ICP " & IIf(iCount = 1, "regel", "regels") & " is de landcode 'XI (Noord-Ierland)' gebruikt voor diensten." & System.Environment.NewLine & System.Environment.NewLine
            End If
        End If

        ' De einddatum van de aangifteperiode mag niet in de toekomst liggen.
        ' U kunt nog geen omzetbelastingaangifte doen voor deze periode.
        If DirectCast(txtOpgaafEinddatum, DatePicker).SelectedDate >= Date.Today Then sMessage &= _
                "De einddatum van de aangifteperiode mag niet in de toekomst liggen. U kunt nog geen opgaaf ICP doen voor deze periode." & System.Environment.NewLine & System.Environment.NewLine

        ' Every row that reaches the duplicate check below has both dates, because any row missing
        ' a begin or end date adds a message and returns here. The Date casts there therefore
        ' never get DBNull.
        If sMessage <> "" Then
            sMessage &= "Wijzig dit eerst alvorens u verder kunt."
            PMmisc.Information(sMessage, Me)
            Exit Sub
        End If

        ' Regels kunnen meerdere keren voorkomen op hetzelfde tijdvak.
        ' Bepaal BTW-nummer en tijdvak en tel. Geef een melding als dat aantal tijdvak & BTW-nummer groter is dan één.
        Dim aNummers As New List(Of String)
        sMessage = ""
        iCount = 0
        Dim aDataRows = virtualPMdtICPMeervoudig.Select("")
        For Each oDataRow In aDataRows
            ' The key is country, VAT number and both dates, compared as exact text. The first
            ' occurrence is kept and each further one is listed, so three identical lines are
            ' listed twice.
            Dim sActueelNummer = String.Format("{0} {1}, {2} t/m {3}",
                                               oDataRow("CountryCodeISOEC").ToString,
                                               oDataRow("VATIdentificationNumberNational").ToString,
                                               CType(oDataRow("Begindatum"), Date).ToString("d-M-yyyy"),
                                               CType(oDataRow("Einddatum"), Date).ToString("d-M-yyyy")
                                              )
            If Not aNummers.Contains(sActueelNummer) Then
                aNummers.Add(sActueelNummer)
            Else
                iCount += 1
                sMessage = sMessage & "- " & sActueelNummer & System.Environment.NewLine
            End If
        Next

        If sMessage <> "" Then
            sMessage = "De volgende ICP regel" & IIf(iCount > 1, "s", "") &
                                                         " (BTW-identificatienummer, periode) " &
                                                         IIf(iCount > 1, "komen", "komt") &
                      " meerdere keren voor en dat is niet toegestaan:" & System.Environment.NewLine & System.Environment.NewLine &
                      sMessage &
                      System.Environment.NewLine & "Wijzig dit eerst alvorens u verder kunt."
            PMmisc.Information(sMessage, Me)
            Exit Sub
        End If

        ' Unvalidated VAT numbers only give a warning: Yes continues, and No or Cancel stops.
        iCount = virtualPMdtICPMeervoudig.Select("IsGevalideerd=0").Length
        If iCount > 0 Then
            Dim myMessageBoxButton As MessageBoxButton = MessageBoxButton.YesNoCancel
            Dim myDirectCMResult As System.Windows.MessageBoxResult = PMmisc.Question(
                iCount.ToString & " ICP " & IIf(iCount = 1, "regel bevat een nog niet gevalideerd BTW-identificatienummer",
                                                     "regels bevatten nog niet gevalideerde BTW-identificatienummers") &
                ". Weet u zeker dat u door wilt gaan?", myMessageBoxButton, Me)

            If myDirectCMResult = MessageBoxResult.Cancel Or myDirectCMResult = MessageBoxResult.No Then
                Exit Sub
            End If
        End If

        ' De versturen popup tonen
        PopupSBR.Placement = System.Windows.Controls.Primitives.PlacementMode.Center
        PopupSBR.IsOpen = True
        ' Set after opening so that a click outside closes the popup.
        PopupSBR.StaysOpen = False
        ' Creation time to the minute, as 12 digits.
        txtDateTimeCreation.Text = Format(Now, "yyyyMMddHHmm")

        ' Het geheel correct tonen:
        tabAlgemeneGegevens.Focus()

    End Sub


End Class
