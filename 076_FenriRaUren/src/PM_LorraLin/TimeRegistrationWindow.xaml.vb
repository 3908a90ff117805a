' Private helpers of a WPF time-registration window that turn typed start and end clock times into
' a decimal hour count, show it as hours and minutes with an amount, and write sub-registrations
' to tblDagregistraties. The up/down step routine moves one time box, keeps From no later than To,
' and then calls TussenTijdBerekenen. TussenTijdBerekenen first normalises both boxes with
' OpschonenInvoerTijd, then writes the hours into txtUren and calls CountUrenAnaloog, which calls
' BerekenBedrag for priced row types. SchrijfSubsNaarDB walks PMdtSubs and inserts, updates or
' deletes one record per row. The report buttons share MaakRapportQuery, which must run before
' they read dtReportQuery and priv_sSelectieInfoFilter.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input

Namespace FenriRaUren
Partial Public Class TimeRegistrationWindow
    Inherits Window

#Region "Private Methods"
    ''' <summary>
    ''' Each PMdtSubs row is handled by its DagregistratieID and Aantal. ID 0 with a nonzero Aantal
    ''' inserts a record. A nonzero ID with a nonzero Aantal updates it. A nonzero ID with Aantal 0
    ''' deletes it. A row with ID 0 and Aantal 0 is skipped. The parent values passed in are copied
    ''' onto every inserted record.
    ''' </summary>
    Private Sub SchrijfSubsNaarDB(ByVal iParentRegistratieID As Integer, ByVal dParentDate As Date, _
                                  ByVal iParentRelatieID As Integer, ByVal iParentPersoonID As Integer, _
                                  ByVal iParentEntiteitID As Integer)

        ' Error texts from all rows are collected here, so one message box at the end reports
        ' every failed insert or update instead of stopping at the first.
        Dim sFouten As String = ""
        For Each drSub As DataRow In PMdtSubs.Rows
            ' A fresh parameter table is made per row, so column values from the previous row
            ' never carry over into the next insert or update.
            Dim htblParameters As New Hashtable

            If CInt(drSub("DagregistratieID")) = 0 AndAlso CDec(drSub("Aantal")) <> 0 Then
                'new daglregistraties
                Dim sDate As String = PMfuncties.sGetQueryDatumString(dParentDate)
                Dim sQuery As String = "SELECT * FROM tblDagregistraties WHERE Datum='" & sDate & "'"

                If CInt(drSub("SubType")) = 2 Then 'artikel
                    sQuery &= " AND ArtikelID=" & CInt(drSub("SubsID"))

                ElseIf CInt(drSub("SubType")) = 4 Then 'werkcode
                    sQuery &= " AND WerkcodeID='" & drSub("SubsID").ToString & "'"
                End If

                htblParameters.Add("Datum", dParentDate)
                htblParameters.Add("BasisregistratieID", iParentRegistratieID)
                htblParameters.Add("RelatieID", iParentRelatieID)
                'Hij gaat entiteiten nu ook overnemen
                htblParameters.Add("EntiteitID", iParentEntiteitID)

                ' SubType 2 stores SubsID converted to an integer as ArtikelID, and SubType 4
                ' stores it unconverted as WerkcodeID. A row of any other SubType is inserted with
                ' neither column.
                If CInt(drSub("SubType")) = 2 Then
                    htblParameters.Add("ArtikelID", CInt(drSub("SubsID")))
                ElseIf CInt(drSub("SubType")) = 4 Then
                    htblParameters.Add("WerkcodeID", drSub("SubsID"))
                End If

                ' An AfspraakID of 0 means no appointment is linked. In that case the key is still
                ' added, with Nothing, so the parameter table always carries the column.
                If priv_iAfspraakID <> 0 Then
                    htblParameters.Add("AfspraakID", priv_iAfspraakID)
                Else
                    htblParameters.Add("AfspraakID", Nothing)
                End If

                ' Sub rows are inserted with unit price 0, amount 0 and nothing booked off. Only
                ' the quantity comes from the grid row.
                htblParameters.Add("Eenheidsprijs", 0)
                htblParameters.Add("Bedrag", 0)
                htblParameters.Add("Aantal", CDec(drSub("Aantal")))
                htblParameters.Add("AantalAfgeboekt", 0)
                htblParameters.Add("PersoonID", iParentPersoonID)
                Dim iAfdelingID As Integer = 0
                Dim iFunctieID As Integer = 0

                ' Department and function are both read from the same selected row of
                ' cmbAfdelingFunctie. If nothing is selected or the value won't convert, the catch
                ' stores DBNull, so the column gets a database NULL instead of 0.
                Try
                    iAfdelingID = CInt(PMmisc.GetValueFromSelectedRow _
                                     (PMmisc.GetSelectedDataRowFromCombo(cmbAfdelingFunctie), "AfdelingID"))
                    htblParameters.Add("AfdelingID", iAfdelingID)
                Catch ex As Exception
                    htblParameters.Add("AfdelingID", DBNull.Value)
                End Try

                Try
                    iFunctieID = CInt(PMmisc.GetValueFromSelectedRow _
                                         (PMmisc.GetSelectedDataRowFromCombo(cmbAfdelingFunctie), "FunctieID"))
                    htblParameters.Add("FunctieID", iFunctieID)
                Catch ex As Exception
                    htblParameters.Add("FunctieID", DBNull.Value)
                End Try

                'HIER DE HASHTABLE TOEVOEGEN AAN DE RECORD-INSERT METHODE IN DE CLASS cDatabaseConnection.vb
                _database.InsertRecord("tblDagregistraties", htblParameters)

                ' When the database object reports errors after the insert, its error text at
                ' index 1 is appended to sFouten with a line break.
                If _database.ErrorCount > 0 Then sFouten &= _database.GetErrorText(1) & Environment.NewLine

            ElseIf CInt(drSub("DagregistratieID")) <> 0 AndAlso CDec(drSub("Aantal")) <> 0 Then
                'update dagregistraties
                htblParameters.Add("Aantal", CDec(drSub("Aantal")))
                ' The update writes only quantity and entity. Date, article, work code and prices
                ' of the existing record keep their stored values, and the WHERE filter matches on
                ' the record ID alone.
                htblParameters.Add("EntiteitID", iParentEntiteitID)

                Dim htWHEREfilters As New Hashtable
                htWHEREfilters.Add("ID", drSub("DagregistratieID"))

                _database.UpdateRecords("tblDagregistraties", htblParameters, htWHEREfilters)

                If _database.ErrorCount > 0 Then sFouten &= _database.GetErrorText(1) & Environment.NewLine

            ElseIf CInt(drSub("DagregistratieID")) <> 0 AndAlso CDec(drSub("Aantal")) = 0 Then
                'delete dagregistraties
                Dim sQuery As String = " DELETE FROM tblDagregistraties WHERE ID=" & _
                                        CInt(drSub("DagregistratieID")) & ""
                ' The delete goes through ExecSQL. Unlike the insert and update branches, it does
                ' not check ErrorCount, so its outcome never adds to sFouten.
                _database.ExecSQL(sQuery)
            End If

        Next 'end for each

        ' The joined error texts are passed twice: appended to the visible message and as the
        ' second argument.
        If sFouten <> "" Then PMmisc.msgBoxError("De subregistratie kon niet worden vastgelegd!" & Environment.NewLine & Environment.NewLine & sFouten, sFouten, Me)

    End Sub

    ''' <summary>
    ''' iUpDown only gives the direction. Its size is replaced by the step chosen from the
    ''' checkboxes: 6 with chk6Min, 15 with chk15Min, otherwise 1. The stepped time is written back
    ''' as hours:minutes, the other box is pushed along when needed, and the hour total is
    ''' recomputed.
    ''' </summary>
    Private Sub BerekenKlokTijden(ByVal txtBox As TextBox, ByVal iUpDown As Integer)

        'deze procedure wordt getriggerd door de UpDownButtons van txtVan of txtTot
        'je kan het ook oproepen vanuit de PreviewKeyDown Event, daar kon ik destijds
        'met de upArrow en dnArrow de button updown raise triggeren bij de textbox txtVan.

        Dim dCurrentTijd As DateTime
        Dim dNieuweTijd As DateTime

        'textbox waarop de invoer verhoogd/verlaagd moet worden
        Try
            ' Unparseable text ends the method with a message in txtUrenAnaloog. Neither time box
            ' is changed.
            dCurrentTijd = Convert.ToDateTime(txtBox.Text)
        Catch ex As Exception
            txtUrenAnaloog.Text = "Incorrecte invoer!"
            Exit Sub
        End Try
        Try
            '============================================================
            'voortgang Null=1: >>"1:59" verhoogd of verlaagd met 1 min, >>"2:00" 
            'voortgang Null=6: >>"1:54" verhoogd, >>"1:55" verlaagd en >>"2:00" verhoogd of verlaagd, 
            'voortgang Null=10: >>"1:50" verhoogd, >>"1:55" verlaagd en >>"2:00" verhoogd of verlaagd,
            'voortgang Null=15: >>"1:45" verhoogd, >>"2:00" verlaagd en >>"2:00" verhoogd of verlaagd,

            If chk6Min.IsChecked = True Then
                ' Example: with chk6Min checked, an iUpDown of -1 or -3 becomes -6. Zero is
                ' treated as upward and becomes +6.
                If iUpDown < 0 Then
                    iUpDown = -6
                Else
                    iUpDown = 6
                End If
            ElseIf chk15Min.IsChecked = True Then
                If iUpDown < 0 Then
                    iUpDown = -15
                Else
                    iUpDown = 15
                End If
            Else
                'alle overige combinaties en ook UpDown Null <>10, is de areset combinatie
                'per keer 1 minuten verhogen of verlagen.
                If iUpDown < 0 Then
                    iUpDown = -1
                Else
                    iUpDown = 1
                End If
            End If


            '======================================================================
            'let op: zet de value van de updown-control in frmUrenRegistratie op 
            'AllowSpin="False", Increment=1, LargeChange = 1, SmallChange=1
            'dan test deze procedure het goedst !!
            '======================================================================

            '- 6min (10 min, 15 min hebben een te grove intervals, dus niet testen met deze settings)
            '- klik met de Down-button omlaag vanaf 0:00 (het lijkt dan of voortgang verslapt?)
            '- klik omlaag op 0:48 (waar nu "2:00" wordt verhoogd naar "1:54"
            '- klik op "55" omhoog, naar verwacht "00:50", maar hij doet "2:00:50"???
            '- klik nu op 0:00 als startpunt en telkens met 1min omlaag klikken,
            '- klik omlaag van 2:00 naar 1:54, dan naar 1:48, 1:42, 1:36 etc. gaat nog steeds goed?
            '- als je nu terug omhoog gaat naar 2:00 gaat hij weer goed >>"1:42" > 1:48" > "1:54" > "2:00"
            '- ga nu in 1 keer neerwaarts vanaf "2:00" tot "1:46": "1:46" < "1:52" < "1:58 < "2:04"
            '- ga nu weer naar "2:00", maar gebruik nu 1 keer de UpDown Down buton en dan de Up. 
            '- zet nu de waarde weer op 0:00, klik 1 keer UpDn-down buton >> 2:04, dan nog 1 keer: ??

            dNieuweTijd = dCurrentTijd.AddMinutes(CDbl(iUpDown)) 'dus +/- 1, 6 of 15

            ' The invariant "HH:mm" format always gives two hour digits, e.g. 9:05 plus 6 minutes
            ' gives "09:11". The split below therefore finds hours at positions 0-1 and minutes at
            ' 3-4.
            Dim sNieuweTijd As String = dNieuweTijd.ToString("HH:mm", System.Globalization.CultureInfo.InvariantCulture)   '"16:30"
            ' Only the two hour digits of the time before the step are kept, e.g. "00" for 00:03.
            ' They are used to detect a downward step across midnight.
            Dim sOudeTijd As String = dCurrentTijd.ToString("HH:mm", System.Globalization.CultureInfo.InvariantCulture).Substring(0, 2)

            'opschonen van invoer
            Dim sUren As String = ""
            Dim sMinuten As String = ""

            ' Both branches split the new time into hours and minutes so they can be rejoined
            ' after the midnight checks. The fallback minute value differs: "59" going up, "00"
            ' going down.
            If iUpDown > 0 Then
                'als vooraf een '0' staat, moet er geen '2 teken voor de '0'
                Try
                    If sNieuweTijd.Substring(0, 2).Contains(":") Then
                        sMinuten = sNieuweTijd.Substring(2, 2)
                        sUren = sNieuweTijd.Substring(0, 1)
                    Else
                        sMinuten = sNieuweTijd.Substring(3, 2)
                        sUren = sNieuweTijd.Substring(0, 2)
                    End If

                Catch ex As Exception
                    sMinuten = "59"
                End Try

                ' A single "0" hour is padded so the rejoined text stays two-digit.
                If sUren = "0" Then sUren = "00"

            ElseIf iUpDown < 0 Then

                Try
                    If sNieuweTijd.Substring(0, 2).Contains(":") Then
                        sMinuten = sNieuweTijd.Substring(2, 2)
                        sUren = sNieuweTijd.Substring(0, 1)
                    Else
                        sMinuten = sNieuweTijd.Substring(3, 2)
                        sUren = sNieuweTijd.Substring(0, 2)
                    End If
                Catch ex As Exception
                    sMinuten = "00"
                End Try

                'tijd kan op basis optel/aftrekberekening staan op "00"
                '12/04/2012: getest: UpDnDown <>1 werkt niet goed op 23:32, maar voorlopig even niet nodig
                If sUren = "23" AndAlso _
                            (sOudeTijd = "0:" _
                            OrElse sOudeTijd = "00") _
                Then
                    ' Stepping down from hour 00 makes AddMinutes wrap to 23:xx. Example: 00:03
                    ' minus 6 gives 23:57, which is clamped here to 00:00. The jump to Verdergaan
                    ' skips the remaining hour padding.
                    sUren = "00"
                    sMinuten = "00"
                    'geen controle meer uitvoeren!
                    GoTo Verdergaan
                End If
                If sUren = "0" Then sUren = "00"
            End If

' Both directions meet here, including the midnight clamp, to rebuild the time text from the split
' parts.
Verdergaan:
            'samenvoegen tijd invoer na de opsplitsing
            sNieuweTijd = sUren & ":" & sMinuten
            ' Convert.ToDateTime on a time-only string gives that time on today's date. Because
            ' dCurrentTijd was parsed the same way, the comparisons below compare times within one
            ' day.
            dNieuweTijd = Convert.ToDateTime(sNieuweTijd)

            '======================================================================
            'testen werking oud/nieuwe tijd
            '======================================================================
            If iUpDown > 0 Then
                ' Stepping up past midnight gives an earlier time after reparsing, so it is held
                ' at 23:59. Example: 23:57 plus 6 gives 00:03, which is replaced by 23:59.
                If dNieuweTijd < dCurrentTijd Then
                    sNieuweTijd = "23:59"
                    dNieuweTijd = Convert.ToDateTime(sNieuweTijd)
                End If
            ElseIf iUpDown < 0 Then
                ' This mirrors the check above for downward steps: a result later than the
                ' starting time is replaced by 23:59.
                If dNieuweTijd > dCurrentTijd Then
                    sNieuweTijd = "23:59"
                    dNieuweTijd = Convert.ToDateTime(sNieuweTijd)
                End If
            End If

            'tijden synchroniseren
            '======================================================================
            txtBox.Text = sNieuweTijd

            ' The box is identified by its Name. Moving From onto or past To pulls To to the same
            ' value, and moving To onto or before From pulls From along. Example: From 10:00, To
            ' 10:03, From up 6 gives From 10:06 and To 10:06. If the other box can't be parsed,
            ' the method ends without recomputing hours.
            If txtBox.Name = "txtVan" Then

                Dim dVan As DateTime

                Try
                    dVan = Convert.ToDateTime(txtTot.Text)
                Catch ex As Exception
                    Exit Sub
                End Try

                If dNieuweTijd >= dVan Then
                    txtTot.Text = txtVan.Text
                End If

            ElseIf txtBox.Name = "txtTot" Then
                Dim dTot As DateTime
                Try
                    dTot = Convert.ToDateTime(txtVan.Text)
                Catch ex As Exception
                    Exit Sub
                End Try
                If dNieuweTijd <= dTot Then
                    txtVan.Text = txtTot.Text
                End If
            End If

            'bereken het urenaantal als er een nieuwe start/eindtijd is bepaald
            TussenTijdBerekenen()

        Catch
            ' Any other failure replaces the box text with the current time in the current
            ' culture's short time format.
            txtBox.Text = DateTime.Now.ToShortTimeString
        End Try

    End Sub

    ''' <summary>
    ''' The hour text is split at its last ',' or '.' and the fraction is turned into minutes.
    ''' Example: "2,50" splits into "2" and "50", becomes 0,50, then 0.5 × 60 = 30, giving "2 uur,
    ''' 30 minuten". Only nl-NL, en-US and en-EN are handled; other cultures leave the display
    ''' unchanged.
    ''' </summary>
    Private Sub CountUrenAnaloog()

        Try

            Dim iPosition As Integer = txtUren.Text.LastIndexOf(",")

            Dim sUren As String = ""
            Dim sUrenAnaloog As String = ""

            If iPosition = -1 Then
                iPosition = txtUren.Text.LastIndexOf(".")
            End If

            If iPosition <> -1 Then
                sUren = txtUren.Text.Substring(0, iPosition)
                sUrenAnaloog = txtUren.Text.Substring(iPosition + 1)
            Else
                ' Without a separator the whole text is read as hours. Non-numeric text fails here
                ' and falls to the outer catch, which shows zero hours.
                sUren = CInt(txtUren.Text).ToString
                sUrenAnaloog = "0"
            End If

            ' The culture name picks the separator put in front of the fraction, so CDbl, which
            ' parses with the current culture, reads it as a decimal. Example: "2,25" gives 0.25 ×
            ' 60 = 15 minutes.
            Dim iLocale As String = System.Globalization.CultureInfo.CurrentCulture.ToString

            If iLocale = ("nl-NL") Then
                sUrenAnaloog = "0," & sUrenAnaloog
            ElseIf iLocale = ("en-US") Or iLocale = ("en-EN") Then
                sUrenAnaloog = "0." & sUrenAnaloog
            Else
                Exit Sub
            End If

            Dim iUrenAnaloog As Double = CDbl(sUrenAnaloog)

            iUrenAnaloog = iUrenAnaloog * 60
            txtUrenAnaloog.Text = sUren & " uur, " & iUrenAnaloog.ToString & " minuten"

            ' Hour rows take Uurtarief from cmbTariefcode, and article rows take
            ' EenheidsprijsDecimaal from cmbArtikelPrijs. A missing selection or bad value clears
            ' lblBedrag. Other registration types leave lblBedrag as it was.
            If priv_RegistratieTypeValue = TimeRegistrationWindow.RegistratieType.UrenDirectRegel Then
                'bereken het bedrag
                Try
                    Dim iTarief As Decimal = _
                         CDec(PMmisc.GetValueFromSelectedRow _
                            (PMmisc.GetSelectedDataRowFromCombo(cmbTariefcode), "Uurtarief"))

                    BerekenBedrag(CDec(txtUren.Text), iTarief, False)
                Catch ex As Exception
                    lblBedrag.Text = ""
                End Try

            ElseIf priv_RegistratieTypeValue = TimeRegistrationWindow.RegistratieType.ArtikelRegel Then
                Try
                    Dim iPrijs As Decimal = _
                         CDec(PMmisc.GetValueFromSelectedRow _
                            (PMmisc.GetSelectedDataRowFromCombo(cmbArtikelPrijs), "EenheidsprijsDecimaal"))

                    BerekenBedrag(CDec(txtUren.Text), iPrijs, True)
                Catch ex As Exception
                    lblBedrag.Text = ""
                End Try
            End If

        Catch
            txtUrenAnaloog.Text = "0 uur, 0 minuten"
            lblBedrag.Text = ""
        End Try

    End Sub

    ''' <summary>
    ''' This does the same fraction-to-minutes conversion as CountUrenAnaloog, but for any
    ''' TextBlock, and returns the text instead of setting controls. It returns "" for unsupported
    ''' cultures and "0 uur, 0 minuten" when parsing fails, and computes no amount.
    ''' </summary>
    Private Function CountDagUrenAnaloog(ByVal myTextBlock As TextBlock) As String
        Try
            Dim iPosition As Integer = myTextBlock.Text.LastIndexOf(",")
            Dim sUren As String = ""
            Dim sUrenAnaloog As String = ""

            If iPosition = -1 Then
                iPosition = myTextBlock.Text.LastIndexOf(".")
            End If

            If iPosition <> -1 Then
                sUren = myTextBlock.Text.Substring(0, iPosition)
                sUrenAnaloog = myTextBlock.Text.Substring(iPosition + 1)
            Else
                sUren = CInt(myTextBlock.Text).ToString
                sUrenAnaloog = "0"
            End If

            Dim iLocale As String = System.Globalization.CultureInfo.CurrentCulture.ToString
            If iLocale = ("nl-NL") Then
                sUrenAnaloog = "0," & sUrenAnaloog
            ElseIf iLocale = ("en-US") Or iLocale = ("en-EN") Then
                sUrenAnaloog = "0." & sUrenAnaloog
            Else
                Return ""
            End If
            Dim iUrenAnaloog As Double = CDbl(sUrenAnaloog)
            iUrenAnaloog = iUrenAnaloog * 60
            Return (sUren & " uur, " & iUrenAnaloog.ToString & " minuten")
        Catch
            Return "0 uur, 0 minuten"
        End Try

    End Function

    ''' <summary>
    ''' Both boxes are normalised first so Convert.ToDateTime can read them. Example: 09:15 to 11:45
    ''' is 150 minutes, and 150 / 60 gives 2.50. Ten minutes gives 0.1666…, rounded to 0.17. An end
    ''' before the start gives a negative total.
    ''' </summary>
    Private Sub TussenTijdBerekenen()

        'kijken of de tijdinvoer een juiste format heeft en zo niet, corrigeren
        OpschonenInvoerTijd(txtVan)
        OpschonenInvoerTijd(txtTot)

        Try
            Dim dStarttijd As DateTime = Convert.ToDateTime(txtVan.Text)
            Dim dEindtijd As DateTime = Convert.ToDateTime(txtTot.Text)
            '========================================================
            'Bereken de tussenliggende tijd
            '========================================================
            Dim ts As TimeSpan = dEindtijd.Subtract(dStarttijd)
            Dim dLengteInterval As Double = Math.Round(ts.TotalMinutes / 60, 2)

            ' The txtUren_LostFocus handler is unhooked while the code sets txtUren and hooked
            ' again afterwards. CountUrenAnaloog catches its own errors, so the AddHandler line is
            ' reached.
            RemoveHandler txtUren.LostKeyboardFocus, AddressOf txtUren_LostFocus
            txtUren.Text = String.Format("{0:#0.00}", dLengteInterval)
            CountUrenAnaloog()
            AddHandler txtUren.LostKeyboardFocus, AddressOf txtUren_LostFocus

        Catch
            'fout: incorrect invoer
        End Try

    End Sub

    ''' <summary>
    ''' Free-typed text is rewritten to two-digit hours and minutes. Examples: "9.5" becomes
    ''' "09:05", "14" becomes "14:00", "25:10" becomes "00:10", and "930" or "abc" becomes "00:00".
    ''' </summary>
    Private Sub OpschonenInvoerTijd(ByVal txtBox As TextBox)
        'Dit is de nieuwe functie, welke ooit is opgezet in te proc. txtVanTot_Keydown
        Dim sTijd As String = txtBox.Text

        '●veranderen o/O naar 0
        sTijd = sTijd.Replace("o", "0")
        sTijd = sTijd.Replace("O", "0")
        '●vervangen komma/min door :
        sTijd = sTijd.Replace(",", ":")
        ' Each of ',', '-', ';', '/' and '.' becomes ':', so any of them can separate hours from
        ' minutes.
        sTijd = sTijd.Replace("-", ":")
        sTijd = sTijd.Replace(";", ":")
        sTijd = sTijd.Replace("/", ":")
        sTijd = sTijd.Replace(".", ":")
        '●opschonen dubbele : bij wegcijferen van waarden
        sTijd = sTijd.Replace("::::", ":")
        ' Runs of colons left by the replacements are collapsed, longest first, e.g. "9::30"
        ' becomes "9:30".
        sTijd = sTijd.Replace(":::", ":")
        sTijd = sTijd.Replace("::", ":")

        '●controleren op geldigheid
        'positie vlg. uur eenheid bepalen
        Dim iPositieEenheid As Integer = sTijd.IndexOf(":")
        Dim sUren As String
        Dim sMinuten As String


        ' Without a separator the input is taken as a whole hour. A number above 23, or a value
        ' that CInt can't convert, gives "00:00".
        If iPositieEenheid = -1 Then
            '●er moet minimaal 1 uurtal staan, anders wordt invoer gezien als foutief

            Try
                If CInt(sTijd) > 23 Then
                    sTijd = "00:00"
                End If

                sTijd = sTijd & ":00"
            Catch
                sTijd = "00:00"
            End Try

            ' The position is looked up again because ":00" was just appended.
            iPositieEenheid = sTijd.IndexOf(":")
        End If
        '●ophalen urental
        sUren = sTijd.Substring(0, iPositieEenheid)
        '●controleren op geldigheid uren >> niet meer dan 23
        Try
            ' An hour above 23, or one CInt can't convert, becomes "00", while the minutes are
            ' kept. Example: "25:10" gives "00:10".
            If CInt(sUren) > 23 Then
                sUren = "00"
            End If
        Catch
            sUren = "00"
        End Try

        '●er mogen alleen 2-cijferige getallen in sUren staan
        If sUren.Length = 1 Then sUren = "0" & sUren
        ' Empty hours, as in ":30", become "00", giving "00:30".
        If sUren.Length = 0 Then sUren = "00"
        '●ophalen minutental
        sMinuten = sTijd.Substring(iPositieEenheid + 1)

        '●Controleren op geldigheid minuten >> niet meer dan 59
        Try
            ' A minute value above 59, or one CInt can't convert, becomes "00".
            If CInt(sMinuten) > 59 Then
                sMinuten = "00"
            End If
        Catch
            sMinuten = "00"
        End Try
        '●er mogen alleen 2-cijferige getallen in sMinuten staan
        If sMinuten.Length = 1 Then sMinuten = "0" & sMinuten
        If sMinuten.Length = 0 Then sMinuten = "00"


        ' The box is overwritten with the rebuilt hours:minutes text, so callers can parse it
        ' straight away.
        txtBox.Text = sUren & ":" & sMinuten


    End Sub

    ''' <summary>
    ''' The label shows quantity × price. For a row already stored (priv_bNieuweRegel False), the
    ''' stored quantity and unit price of the lvwUren selection come first. Example: 2.50 × € 60.00
    ''' = € 150.00. A zero quantity clears the label and returns before the visibility switch.
    ''' </summary>
    Private Sub BerekenBedrag(ByVal iAantal As Decimal, ByVal iPrijs As Decimal, ByVal bIsArtikelJN As Boolean)

        If iAantal = 0 Then
            lblBedrag.Text = ""
            Exit Sub
        End If

        Dim iAantNowStored As Decimal = 0.0
        Dim iBedrNowStored As Decimal = 0.0
        Dim sStoredUrenOmzet As String = ""

        If Not priv_bNieuweRegel Then
            Dim iHOurID As Long = CLng(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwUren), "ID"))
            Dim dr() As DataRow = PMdturen.Select("ID=" & iHOurID & "")

            ' If several PMdturen rows share the ID, the last one wins. If none match, the stored
            ' figures stay 0.
            For Each drUren As DataRow In dr
                iAantNowStored = CDec(drUren("Aantal"))
                iBedrNowStored = CDec(drUren("Eenheidsprijs"))
            Next

            sStoredUrenOmzet = "Opgeslagen omzet: " & String.Format("{0:#0.00}", CDbl(iAantNowStored)) & _
            " x € " & String.Format("{0:#0.00}", CDbl(iBedrNowStored)) & _
            " = € " & String.Format("{0:#0.00}", CDbl((iAantNowStored * iBedrNowStored))) & "," & " "
        End If

        Try
            Dim iNewBedrag As Double = CDbl(iAantal * iPrijs)

            lblBedrag.Text = sStoredUrenOmzet & "omzet vlgs huidige invoer: " & _
                            String.Format("{0:#0.00}", CDbl(iAantal)) & " x € " & _
                            String.Format("{0:#0.00}", CDbl(iPrijs)) & " = € " & _
                            String.Format("{0:#0.00}", iNewBedrag)
        Catch
            lblBedrag.Text = ""
        End Try

        'zet omzet-prijzen in lvw subs aan-/afzetbaar
        If App.IsTarievenZichtbaarAllowed Then
            ' Visibility follows App.IsTarievenZichtbaarAllowed. Hidden keeps the label's layout
            ' space.
            lblBedrag.Visibility = Windows.Visibility.Visible
        Else
            lblBedrag.Visibility = Windows.Visibility.Hidden
        End If
    End Sub

    ''' <summary>
    ''' The sub row is found by the VirtualID of the lvwSubs selection. IsGekoppeldJN is set to the
    ''' string "True" for a nonzero quantity and "False" for zero, and Aantal is reformatted to two
    ''' decimals, e.g. 1.5 becomes 1.50 in the current culture.
    ''' </summary>
    Private Sub txtColAantal_LostFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

        txtColExtraOmschrijving_GotFocus(sender, e)

        Dim iVirtualID As Integer = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwSubs), "VirtualID"))

        Dim dr() As DataRow = PMdtSubs.Select("VirtualID=" & iVirtualID & "")

        Try
            For Each drSub As DataRow In dr
                Dim dAantal As Double = CDbl(drSub("Aantal"))

                If dAantal <> 0 Then
                    drSub("IsGekoppeldJN") = "True"
                Else
                    drSub("IsGekoppeldJN") = "False"
                End If

                drSub("Aantal") = String.Format("{0:#0.00}", dAantal)
            Next

            ' AcceptChanges resets the row states. SchrijfSubsNaarDB loops over all rows
            ' regardless of state, so the write later is not affected.
            PMdtSubs.AcceptChanges()

        Catch
            'err: doe niets
        End Try

    End Sub

    ''' <summary>
    ''' The report runs only when lvwUren has rows. A customer-type note is added only when
    ''' optIndirecteUren is unchecked. The cursor is switched to wait around the call and set back
    ''' to normal afterwards.
    ''' </summary>
    Private Sub cmdRapport_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        If lvwUren.Items.Count <> 0 Then
            Cursor = Cursors.Wait
            Mouse.OverrideCursor = Cursor
            Dim sExtraInfoFilters As String = ""

            If priv_KlantenTypeValue = TimeRegistrationWindow.KlantenType.Particulieren AndAlso optIndirecteUren.IsChecked = False Then
                sExtraInfoFilters = Environment.NewLine & "- Gefilterd op klantentype: alleen particulieren"

            ElseIf priv_KlantenTypeValue = TimeRegistrationWindow.KlantenType.Organisaties AndAlso optIndirecteUren.IsChecked = False Then
                sExtraInfoFilters = Environment.NewLine & "- Gefilterd op klantentype: alleen organisaties"
            End If
            PMDagRapport.MaakDagRapport(PMdturen, priv_dGekozenDatum, priv_sPersoneelsID, sExtraInfoFilters)
            Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
        End If
    End Sub

    ''' <summary>
    ''' The report text starts from txtInfoTekst. The table passed in is PMdturen's DefaultView, so
    ''' its current filter and sort decide the rows. Errors are reported in a message box, and the
    ''' cursor is restored in both cases.
    ''' </summary>
    Private Sub cmdRapport2_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        If lvwUren.Items.Count <> 0 Then
            Cursor = Cursors.Wait
            Mouse.OverrideCursor = Cursor
            Dim sFilterInfo As String = txtInfoTekst.Text

            If priv_KlantenTypeValue = TimeRegistrationWindow.KlantenType.Particulieren AndAlso optIndirecteUren.IsChecked = False Then
                sFilterInfo &= Environment.NewLine & "- Gefilterd op klantentype: alleen particulieren"
            ElseIf priv_KlantenTypeValue = TimeRegistrationWindow.KlantenType.Organisaties AndAlso optIndirecteUren.IsChecked = False Then
                sFilterInfo &= Environment.NewLine & "- Gefilterd op klantentype: alleen organisaties"
            End If

            Try
                FunctiesLocal.GenereerUrenRapportInFrmReport _
                        (_database, "tblDagRegistraties", "dsUren_tblDagRegistraties", "rptDagstaatMedewerker", _
                        "Dagregistraties medewerker", sFilterInfo, "", _
                        PMdturen.DefaultView.ToTable())
            Catch ex As Exception
                PMmisc.msgBoxError("Er is een fout opgetreden bij het genereren van het rapport!" & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
            End Try
            Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
        End If
    End Sub

    ''' <summary>
    ''' The Excel export uses the same filtered view of PMdturen plus the info text, and only when
    ''' the list has rows.
    ''' </summary>
    Private Sub cmdExcelStream_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        If lvwUren.Items.Count <> 0 Then PMDTfiller.Create__Excel_Stream(PMdturen.DefaultView.ToTable, txtInfoTekst.Text)
    End Sub

    ''' <summary>
    ''' MaakRapportQuery must run first because it refreshes dtReportQuery, its employee row filter
    ''' and priv_sSelectieInfoFilter. DefaultView.ToTable then passes on only the filtered rows.
    ''' This button and the work-code report differ only in the numeric argument (5 here, 2 there),
    ''' report name and title.
    ''' </summary>
    Private Sub cmdRapport3Artikelen_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        MaakRapportQuery()
        dtReportQuery = PMDTfiller.dtLINQGetDagoverzicht_Uren_Artikelen_Subwerkcodes_subArtikelen(dtReportQuery.DefaultView.ToTable, 5, 0)

        FunctiesLocal.GenereerUrenRapportInFrmReport(_database, "tblDagRegistraties", _
                                "dsUren_tblDagRegistraties", "rptArtikelenOptiePsubs2", _
                                "Artikelregistraties dd " & String.Format("{0:dd-MM-yyyy}", priv_dGekozenDatum) & _
                                ", van " & priv_sPersoneelsID & ", per klant en per artikelcode, met evt. " & _
                                "onderliggende subwerkcodes, incl. subartikelen", _
                                priv_sSelectieInfoFilter, "", dtReportQuery)

    End Sub

    ''' <summary>
    ''' Same sequence as the article report, with argument 2, the hours report layout and a
    ''' work-code title.
    ''' </summary>
    Private Sub cmdRapport4Werkcodes_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        MaakRapportQuery()
        dtReportQuery = PMDTfiller.dtLINQGetDagoverzicht_Uren_Artikelen_Subwerkcodes_subArtikelen(dtReportQuery.DefaultView.ToTable, 2, 0)

        FunctiesLocal.GenereerUrenRapportInFrmReport(_database, "tblDagRegistraties", _
                                "dsUren_tblDagRegistraties", "rptUrenOptiePsubs2", _
                                "Urenregistraties dd " & String.Format("{0:dd-MM-yyyy}", priv_dGekozenDatum) & _
                                ", van " & priv_sPersoneelsID & ", per klant en per werkcode, met evt. " & _
                                "onderliggende subartikelen, incl. subwerkcodes", _
                                priv_sSelectieInfoFilter, "", dtReportQuery)

    End Sub

    ''' <summary>
    ''' The from and to dates are both the chosen date, so BETWEEN covers a single day.
    ''' Particulieren keeps rows with IsParticulier nonzero or NULL, and Organisaties keeps zero or
    ''' NULL. The employee filter is set on DefaultView, not in SQL, so callers must read the view.
    ''' </summary>
    Private Sub MaakRapportQuery()

        priv_sSelectieInfoFilter = ""
        Dim sVanDatum As String = PMfuncties.sGetQueryDatumString(priv_dGekozenDatum)
        Dim sTotDatum As String = PMfuncties.sGetQueryDatumString(priv_dGekozenDatum)

        '=============================================================================
        'Deze methode maakt een rapportquery voor de registraties van de gekozen dag,
        'eventueel gefilterd op klantentype.
        '=============================================================================

        Dim sExtraFilters As String = ""

        sExtraFilters = " AND (tblDagRegistraties.Datum BETWEEN " & _
                        "'" & sVanDatum & "' AND '" & sTotDatum & "')"

        priv_sSelectieInfoFilter = "Huidige lijst toont: " & Environment.NewLine & Environment.NewLine & _
                        "- Registraties van " & String.Format("{0:dd-MM-yyyy}", priv_dGekozenDatum) & _
                        " t/m " & String.Format("{0:dd-MM-yyyy}", priv_dGekozenDatum) & Environment.NewLine

        If priv_KlantenTypeValue = TimeRegistrationWindow.KlantenType.Particulieren Then
            sExtraFilters &= " AND (IsParticulier<>0 OR IsParticulier Is Null)"
            priv_sSelectieInfoFilter &= "- Gefilterd op klantentype: alleen particulieren" & Environment.NewLine

        ElseIf priv_KlantenTypeValue = TimeRegistrationWindow.KlantenType.Organisaties Then
            sExtraFilters &= " AND (IsParticulier=0 OR IsParticulier Is Null)"
            priv_sSelectieInfoFilter &= "- Gefilterd op klantentype: alleen organisaties" & Environment.NewLine
        End If

        'Query's voor DataSet vullen en DataTables creëren
        dtReportQuery = New DataTable
        ' The basis query result replaces the table just created. The extra filters are appended
        ' to its WHERE clause, and "Declarant" is passed along as the third argument.
        dtReportQuery = PMDTfiller.dtGetReportBasisQuery(_database, sExtraFilters, "", "Declarant")

        'filteren op de huidige medewerker
        dtReportQuery.DefaultView.RowFilter = "(MedewerkerID = " & pub_iPersoonId & ")"


    End Sub
#End Region

End Class
End Namespace
