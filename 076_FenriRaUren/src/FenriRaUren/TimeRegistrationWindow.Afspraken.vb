' Works out which unit price to offer for the chosen customer and work code, fills the price combo
' with it, and links a time registration to a billing agreement when the current selection matches
' one. The price lookup tries four sources in turn: customer with the logged-in employee, customer
' alone, the customer's tariff group with the employee, then the tariff group alone. It then
' merges that negotiated price with the catalogue prices valid on the chosen date.
' GetAfspraakRegelsVandaag fills PMdtAfspraken, which GetAfspraakID must find loaded, because it
' filters that table by customer and scores each row against the window's selections.
' FormatAfspraakInfo switches the agreement panel between hidden, info style and warning style,
' and priv_iAfspraakID, priv_bNieuweRegel and txtAfspraakID carry the link state between these
' methods.
Imports BRANODEX
Imports BRANODEX.Domain
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media
Imports System.Windows.Media.Imaging

Namespace FenriRaUren
Partial Public Class TimeRegistrationWindow
    Inherits Window

    'Declaraties'

    'FUNCTIONS'

    Private Sub GetGeselecteerdeArtikelPrijzen()
        ' The whole body sits in a Try with an empty Catch, so an error at any step ends the
        ' method without a message, and whatever was already set on the combo stays as it is.
        Try
            ' Throughout this method 0 means "not found": IDs and prices that stay 0 make the
            ' later fallbacks and branches skip or take over.
            Dim iKlantID As Integer = 0
            Dim iTariefcodeID As Integer = 0
            Dim iArtikelID As Integer = 0
            Dim iHuidigArtikelPrijs As Decimal = 0
            Dim sUrenafspraakQuery As String = ""

            Try
                ' Each lookup has its own Try, so a customer combo with no selection leaves
                ' iKlantID at 0, and that skips every customer-based fallback below.
                iKlantID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbKlant), "RelatieID")
            Catch ex As Exception
            End Try

            Try
                iArtikelID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWerkcode), "ID")
                ' First source: a price agreed for this customer, this article and the logged-in
                ' employee (pub_iPersoonId). If nothing is found or the value cannot convert, the
                ' price stays 0.
                iHuidigArtikelPrijs = _database.GetValue("Eenheidsprijs", "tblKlantArtikelprijzen", "RelatieID=" & iKlantID & " AND ArtikelID=" & iArtikelID & " AND PersoneelslidID=" & pub_iPersoonId & "")
            Catch ex As Exception
            End Try

            'Als er geen artikelprijs gevonden is voor deze klant voor de persoon, dan zoeken naar een prijsafspraak tussen deze klant en elke persoon'
            If iHuidigArtikelPrijs = 0 AndAlso iKlantID <> 0 Then
                Try
                    ' Second source: a customer price for this article where no employee is set,
                    ' so it applies to every employee.
                    iHuidigArtikelPrijs = _database.GetValue("Eenheidsprijs", "tblKlantArtikelprijzen", "RelatieID=" & iKlantID & " AND ArtikelID=" & iArtikelID & " AND PersoneelslidID Is Null")
                Catch ex As Exception
                End Try
            End If

            'Dan zoeken op de tariefcode van de gekozen klant'
            If iHuidigArtikelPrijs = 0 AndAlso iKlantID <> 0 Then
                Try
                    ' The remaining sources are keyed on the customer's tariff group instead of
                    ' the customer itself.
                    iTariefcodeID = _database.GetValue("TariefgroepID", "Klanten", "RelatieID=" & iKlantID & "")
                Catch ex As Exception
                End Try

                If iTariefcodeID <> 0 Then
                    If iArtikelID <> 0 Then
                        Try
                            ' Third source, tried only when an article is selected: the tariff
                            ' group price for this employee.
                            iHuidigArtikelPrijs = _database.GetValue("Eenheidsprijs", "tblKlantArtikelprijzen", "TariefgroepID=" & iTariefcodeID & " AND ArtikelID=" & iArtikelID & " AND PersoneelslidID=" & pub_iPersoonId & "")
                        Catch ex As Exception
                        End Try
                    End If

                    If iHuidigArtikelPrijs = 0 Then
                        Try
                            ' Fourth source: the tariff group price with no employee. This is
                            ' tried even when iArtikelID is 0.
                            iHuidigArtikelPrijs = _database.GetValue("Eenheidsprijs", "tblKlantArtikelprijzen", "TariefgroepID=" & iTariefcodeID & " AND ArtikelID=" & iArtikelID & " AND PersoneelslidID Is Null")
                        Catch ex As Exception
                        End Try
                    End If
                End If
            End If

            'Alle prijzen van het gekozen artikel die je in de combo moet tonen'
            Dim dtArtikelPrijzen As New DataTable
            ' When a negotiated price exists, a single synthetic row with ID 0 labelled
            ' '(prijsafspraak)' is put in front through UNION. MIN(ID) over tblArtikelen is an
            ' aggregate, so it yields exactly one row. Commas become dots so the decimal text is
            ' valid SQL under a comma culture, e.g. 12,5 becomes 12.5.
            If iHuidigArtikelPrijs <> 0 AndAlso iArtikelID <> 0 Then sUrenafspraakQuery = " SELECT 0 AS ID, CONVERT(DECIMAL(19,2), " & iHuidigArtikelPrijs.ToString.Replace(",", ".") & ") AS Eenheidsprijs, CONVERT(DECIMAL(19,2), " & iHuidigArtikelPrijs.ToString.Replace(",", ".") & ") AS EenheidsprijsDecimaal, '(prijsafspraak)' AS Standaard, MIN(ID) AS MinID FROM tblArtikelen UNION"
            Dim sGekozenDatum As String = PMfuncties.sGetQueryDatumString(priv_dGekozenDatum)
            ' Catalogue prices of the article whose price period contains the chosen date, with
            ' open-ended periods included. Default prices get '(standaardprijs)'. The ORDER BY
            ' sorts the whole union by price, so the synthetic row is not necessarily first.
            sUrenafspraakQuery = sUrenafspraakQuery & " SELECT DISTINCT tblArtikelen.ID, tblArtikelprijzen.Eenheidsprijs, CONVERT(DECIMAL(19,2), tblArtikelprijzen.Eenheidsprijs) AS EenheidsprijsDecimaal, CASE WHEN IsDefault<>0 THEN '(standaardprijs)' ELSE '' END AS Standaard, 0 AS MinID FROM ((tblArtikelen LEFT JOIN tblArtikelprijzen ON tblArtikelPrijzen.ArtikelID = tblArtikelen.ID) LEFT JOIN tblPrijsperiodes ON tblArtikelprijzen.PrijsperiodeID = tblPrijsperiodes.ID) LEFT JOIN tblArtikeleenheden ON tblArtikelen.EenheidID = tblArtikeleenheden.ID WHERE (tblArtikelen.ID=" & iArtikelID & ") AND (tblPrijsperiodes.StartDatum<='" & sGekozenDatum & "' AND (tblPrijsperiodes.EindDatum>='" & sGekozenDatum & "' OR tblPrijsperiodes.EindDatum Is Null)) ORDER BY Eenheidsprijs"
            _database.GetData(sUrenafspraakQuery, dtArtikelPrijzen)

            Dim dHuidigeDataItemArtikelPrijs As Decimal = 0
            Dim iDataItemKlantID As Long = 0
            Dim iDataItemArtikelID As Long = 0
            ' When editing an existing line, the price stored on that line must also be offered,
            ' even if the price tables no longer contain it.
            If priv_bNieuweRegel = False Then
                'De geselecteerde artikelprijs zoeken om ze in de combo te zetten'
                Dim sDataItemID As Long = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwUren), "ID")
                iDataItemKlantID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwUren), "RelatieID")
                iDataItemArtikelID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwUren), "ArtikelID")
                ' If several rows share the ID, the last one with a non-empty price wins.
                Dim iArray As DataRow() = PMdturen.Select("ID=" & sDataItemID & "")
                For Each row In iArray
                    If row("Eenheidsprijs").ToString <> "" Then
                        dHuidigeDataItemArtikelPrijs = row("Eenheidsprijs")
                    End If
                Next

                'Kijken of (voor bestaande regels) de eenheidsprijs uit de bestaande dataregel nog in de artikelprijs tabel staat (bv. omdat die aangepast is)'
                If dtArtikelPrijzen.Rows.Count = 0 Then
                    ' When no price is valid on the date, the stored line price is queried as a
                    ' single '(prijsafspraak)' row, so the combo still has the existing price to
                    ' show.
                    sUrenafspraakQuery = " SELECT 0 AS ID, CONVERT(DECIMAL(19,2), " & dHuidigeDataItemArtikelPrijs.ToString.Replace(",", ".") & ") AS EenheidsprijsDecimaal, CONVERT(DECIMAL(19,2), " & dHuidigeDataItemArtikelPrijs.ToString.Replace(",", ".") & ") AS Eenheidsprijs, '(prijsafspraak)' AS Standaard, MIN(ID) AS MinID FROM tblArtikelen"
                    _database.GetData(sUrenafspraakQuery, dtArtikelPrijzen)
                Else
                    ' No row with the stored price means that price is no longer offered, for
                    ' example after a price change, so it is appended below.
                    Dim dtResults As DataRow() = dtArtikelPrijzen.Select("Eenheidsprijs='" & dHuidigeDataItemArtikelPrijs & "'")
                    If dtResults.Length = 0 Then
                        'Kan ook als een prijswijziging manueel is verwijderd, nu niet meer voorkomt'
                        'En ook bij gewone prijsverschillen'
                        Dim rArtPrRow As DataRow = dtArtikelPrijzen.NewRow()
                        ' The appended row goes after the sorted query rows. MinID is left unset
                        ' and AcceptChanges then marks the row as unchanged.
                        rArtPrRow("ID") = 0
                        rArtPrRow("Eenheidsprijs") = dHuidigeDataItemArtikelPrijs
                        rArtPrRow("EenheidsprijsDecimaal") = dHuidigeDataItemArtikelPrijs
                        rArtPrRow("Standaard") = "(oude prijsafspraak)"
                        dtArtikelPrijzen.Rows.Add(rArtPrRow)

                        'Nodig'
                        dtArtikelPrijzen.AcceptChanges()
                    End If
                End If
            End If
            'Eerst vullen en een DataValueField meegeven'
            cmbArtikelPrijs.DataContext = dtArtikelPrijzen
            ' The combo's value is the DECIMAL(19,2) column. The same column name is also put into
            ' Tag just below.
            cmbArtikelPrijs.SelectedValuePath = dtArtikelPrijzen.Columns("EenheidsprijsDecimaal").ToString

            '20160125 - Om verschil tussen kommatype en puntype te vermijden die ervoor zorgt dat de geselecteerde prijs niet juist wordt geselecteerd in de combo'
            cmbArtikelPrijs.Tag = dtArtikelPrijzen.Columns("EenheidsprijsDecimaal").ToString

            ' For a new line, the negotiated price is selected by value. Without one, the first
            ' row with any label is picked, which is either the default price or an agreement row.
            If priv_bNieuweRegel = True Then
                If iHuidigArtikelPrijs <> 0 Then
                    cmbArtikelPrijs.SelectedValue = iHuidigArtikelPrijs
                Else
                    Dim x As Integer = 0
                    For Each row As DataRow In dtArtikelPrijzen.Rows
                        x = x + 1
                        If row("Standaard").ToString <> "" Then
                            ' x counts rows from 1, so x - 1 is the index. For example, with rows
                            ' [no label, '(standaardprijs)'] x reaches 2 and index 1 is selected.
                            cmbArtikelPrijs.SelectedIndex = x - 1
                            Exit For
                        End If
                    Next
                End If
            Else
                Dim x As Integer = 0
                ' For an existing line without a negotiated price there are three passes: first
                ' the stored price, then the old-agreement row, then the default price.
                If iHuidigArtikelPrijs = 0 Then
                    Dim bPrijsGevonden As Boolean = False
                    For Each row As DataRow In dtArtikelPrijzen.Rows
                        x = x + 1
                        ' Because a stored price that is missing from the table was appended
                        ' above, this pass usually finds it.
                        If CDec(row("Eenheidsprijs")) = dHuidigeDataItemArtikelPrijs Then
                            cmbArtikelPrijs.SelectedIndex = x - 1
                            bPrijsGevonden = True
                            Exit For
                        End If
                    Next

                    If Not bPrijsGevonden Then
                        x = 0
                        For Each row As DataRow In dtArtikelPrijzen.Rows
                            x = x + 1
                            ' The old-agreement row is reused only if the edited line's customer
                            ' and article still match what the combos now hold.
                            If row("Standaard").ToString = "(oude prijsafspraak)" AndAlso iDataItemKlantID = iKlantID AndAlso iDataItemArtikelID = iArtikelID Then
                                cmbArtikelPrijs.SelectedIndex = x - 1
                                bPrijsGevonden = True
                                Exit For
                            End If
                        Next
                    End If

                    If Not bPrijsGevonden Then
                        x = 0
                        For Each row As DataRow In dtArtikelPrijzen.Rows
                            x = x + 1
                            If row("Standaard").ToString = "(standaardprijs)" Then
                                cmbArtikelPrijs.SelectedIndex = x - 1
                                Exit For
                            End If
                        Next
                    End If
                Else
                    ' x is still 0 here. With a negotiated price, the '(prijsafspraak)' row is
                    ' selected whatever price the line had stored.
                    For Each row As DataRow In dtArtikelPrijzen.Rows
                        x = x + 1
                        If row("Standaard").ToString = "(prijsafspraak)" Then
                            cmbArtikelPrijs.SelectedIndex = x - 1
                            Exit For
                        End If
                    Next
                End If
            End If

            '20130408 - Optie dat administrator kan toestaan dat tarieven zichtbaar zijn'
            If App.IsTarievenZichtbaarAllowed Then
                ' These controls are only ever made visible here, never hidden again.
                lblTariefcode.Visibility = Visibility.Visible
                cmbArtikelPrijs.Visibility = Visibility.Visible
                lblBedrag.Visibility = Visibility.Visible
            End If

        Catch myError As Exception
            'do nothing'
        End Try
    End Sub

    ''' <summary>
    ''' Loads the agreement lines for the given date into PMdtAfspraken, replacing the previous
    ''' table. GetAfspraakID filters this table, so it has to run first.
    ''' </summary>
    Private Sub GetAfspraakRegelsVandaag(sGekozenDatum As String)
        PMdtAfspraken = New DataTable
        PMdtAfspraken = PMDTfiller.dtGetAfspraakRegelsVandaag(_database, sGekozenDatum, 0, 0)
    End Sub

    ''' <summary>
    ''' sTxt names the caller, and only "dpDatum_SelectedDateChanged" triggers the automatic unlink
    ''' check. Types other than direct hour lines and article lines just get the arrow cursor back.
    ''' </summary>
    Private Sub GetAfspraakID(sTxt As String)
        'Haalt een AfspraakID op indien er maar 1 match echt is'

        If (priv_RegistratieTypeValue = RegistratieType.UrenDirectRegel Or priv_RegistratieTypeValue = RegistratieType.ArtikelRegel) Then
            'Wat we zoeken'
            Dim sAfspraakWhere As String = ""

            'Criteria basisgegevens'
            Dim iRelatieID As Integer = 0
            Dim iPersoneelslidID As Integer = 0
            Dim iJaarcodeID As Integer = 0
            Dim sWerkcode As String = ""
            Dim iArtikelID As Integer = 0
            Dim bIsArtikel As Boolean = False
            Dim iEntiteitID As Integer = 0

            'Criteria van de afspraak'
            Dim iAfspraakPersoneelslidID As Integer = 0
            Dim iAfspraakJaarcodeID As Integer = 0
            Dim sAfspraakWerkcode As String = ""
            Dim iAfspraakArtikelID As Integer = 0
            Dim iAfspraakEntiteitID As Integer = 0

            Dim iTotMatches As Integer = 0
            ' Keeps the previous link, because priv_iAfspraakID is reset before matching and the
            ' unlink warning at the end needs the old ID.
            Dim iHuidigeAfspraakID As Integer = priv_iAfspraakID
            Dim sAfspraakNaam As String = ""
            Dim iMatchScore As Integer = 0

            'Automatische ontkoppeling'
            If priv_bNieuweRegel = False AndAlso priv_iAfspraakID <> 0 AndAlso sTxt = "dpDatum_SelectedDateChanged" Then
                ' On a date change for an existing linked line: if the agreement's period does not
                ' contain the new date, the link is cleared, a warning is shown and matching is
                ' skipped.
                Dim dGekozenDatum As Date = dpDatum.SelectedDate.Value
                Dim sGekozenDatum As String = PMfuncties.sGetQueryDatumString(dGekozenDatum)
                Dim sBestaandeUrenregelQuery As String = "ID=" & priv_iAfspraakID & " AND StartDatum<='" & sGekozenDatum & "' AND Einddatum>='" & sGekozenDatum & "'"
                If _database.GetCount("tblFactuurafspraken", sBestaandeUrenregelQuery) = 0 Then
                    sAfspraakNaam = _database.GetValue("Naam", "tblFactuurafspraken", "ID=" & priv_iAfspraakID & "").ToString
                    lblAfspraak.Text = "Op basis van de huidige selectie zal worden ONTkoppeld van afspraak: " & sAfspraakNaam & "!"
                    FormatAfspraakInfo(True, "Warning")
                    priv_iAfspraakID = 0
                    txtAfspraakID.Text = ""
                    Exit Sub
                End If
            End If

            ' From here on priv_iAfspraakID only becomes non-zero when at least one agreement
            ' matches.
            FormatAfspraakInfo(False, "")
            priv_iAfspraakID = 0

            ' Without a selected customer there is nothing to match, so the method leaves with the
            ' normal cursor.
            Try
                'Afspraken van de gekozen klant'
                iRelatieID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbKlant), "RelatieID")
                sAfspraakWhere = "RelatieID=" & iRelatieID & ""
            Catch ex As Exception
                Cursor = Cursors.Arrow
                Mouse.OverrideCursor = Nothing
                Exit Sub
            End Try

            Cursor = Cursors.Wait
            Mouse.OverrideCursor = Nothing

            Dim dResults As DataRow() = Nothing
            lvwAfsprakenVandaag.DataContext = Nothing

            PMdtAfsprakenMatches = New DataTable
            ' Clone copies only the schema, so the matches table starts empty but has the same
            ' columns, including Matches and Aangevinkt.
            PMdtAfsprakenMatches = PMdtAfspraken.Clone

            ' Only this customer's agreement lines are taken, in ascending AfspraakID.
            dResults = PMdtAfspraken.Select(sAfspraakWhere & "", "AfspraakID ASC")

            If dResults IsNot Nothing Then
                For Each afspraakrow As DataRow In dResults
                    Try
                        ' The criteria are read by column position. A null or non-numeric value
                        ' makes a cast throw, and the empty Catch swallows it.
                        iAfspraakJaarcodeID = afspraakrow(7)
                        iAfspraakPersoneelslidID = afspraakrow(8)
                        iAfspraakArtikelID = afspraakrow(11)
                        sAfspraakWerkcode = afspraakrow(13)
                        iAfspraakEntiteitID = afspraakrow(15)
                    Catch myError As Exception
                        'do nothing'
                    End Try

                    'Jaarcode'
                    Try
                        Dim cbi As ComboBoxItem = CType(cmbJaarcode.SelectedItem, ComboBoxItem)
                        If cbi IsNot Nothing Then iJaarcodeID = cbi.Content
                    Catch ex As Exception
                    End Try

                    ' An agreement criterion of 0 or empty means "any", so the window's value is
                    ' blanked to let the equality test pass. For example, an agreement jaarcode of
                    ' 0 with window jaarcode 5 becomes 0 = 0, which matches.
                    If iAfspraakJaarcodeID = 0 Then iJaarcodeID = 0

                    'Personeelslid'
                    iPersoneelslidID = pub_iPersoonId
                    If iAfspraakPersoneelslidID = 0 Then iPersoneelslidID = 0

                    ' Hour lines are compared by work code text and article lines by article ID,
                    ' and the criterion that does not apply is blanked.
                    If priv_RegistratieTypeValue = RegistratieType.UrenDirectRegel Then
                        sWerkcode = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWerkcode), "Werkcode")
                        iArtikelID = 0
                        bIsArtikel = False
                    ElseIf priv_RegistratieTypeValue = RegistratieType.ArtikelRegel Then
                        bIsArtikel = True
                        Try
                            iArtikelID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWerkcode), "ID")
                        Catch ex As Exception
                        End Try
                        sWerkcode = ""
                    End If

                    If sAfspraakWerkcode = "" Then sWerkcode = ""

                    If iAfspraakArtikelID = 0 Then iArtikelID = 0

                    'Entiteit'
                    iEntiteitID = cmbEntiteit.SelectedValue
                    ' The entity follows the same "0 means any" rule.
                    If iAfspraakEntiteitID = 0 Then iEntiteitID = 0

                    Try
                        ' Every criterion must be equal, and IsArtikel must agree with the
                        ' registration type.
                        If CBool(afspraakrow("IsArtikel")) = bIsArtikel AndAlso iAfspraakPersoneelslidID = iPersoneelslidID AndAlso iAfspraakJaarcodeID = iJaarcodeID AndAlso sAfspraakWerkcode = sWerkcode AndAlso iAfspraakArtikelID = iArtikelID AndAlso iAfspraakEntiteitID = iEntiteitID Then
                            ' The score counts the criteria the agreement sets explicitly, so a
                            ' more specific agreement scores higher. For example, an agreement
                            ' with an employee and a work code set and the rest 0 scores 2.
                            iMatchScore = 0
                            iTotMatches += 1
                            If iAfspraakPersoneelslidID <> 0 AndAlso iAfspraakPersoneelslidID = iPersoneelslidID Then iMatchScore += 1
                            If iAfspraakJaarcodeID <> 0 AndAlso iAfspraakJaarcodeID = iJaarcodeID Then iMatchScore += 1
                            If sAfspraakWerkcode <> "" AndAlso sAfspraakWerkcode = sWerkcode Then iMatchScore += 1
                            If iAfspraakArtikelID <> 0 AndAlso iAfspraakArtikelID = iArtikelID Then iMatchScore += 1
                            If iAfspraakEntiteitID <> 0 AndAlso iAfspraakEntiteitID = iEntiteitID Then iMatchScore += 1
                            ' Matches is written on the source row before ImportRow copies it into
                            ' the match table.
                            afspraakrow("Matches") = iMatchScore
                            PMdtAfsprakenMatches.ImportRow(afspraakrow)
                        End If
                    Catch ex As Exception

                    End Try
                Next

                If iTotMatches <> 0 Then
                    ' After an ascending sort the loop keeps overwriting, so the last row wins,
                    ' which is the highest score. For example, scores 1, 3, 2 sort to 1, 2, 3 and
                    ' the agreement scoring 3 is chosen.
                    PMdtAfsprakenMatches.DefaultView.Sort = "Matches ASC"
                    For Each drRow As DataRow In PMdtAfsprakenMatches.DefaultView.ToTable.Rows
                        priv_iAfspraakID = drRow("AfspraakID") 'Ophalen'
                        sAfspraakNaam = drRow("AfspraakNaam").ToString
                    Next
                    lvwAfsprakenVandaag.DataContext = PMdtAfsprakenMatches

                    ' With exactly one match, comparing it with txtAfspraakID (the current link)
                    ' decides the message: already linked, relinked to another agreement, or about
                    ' to be linked.
                    If iTotMatches = 1 Then
                        If txtAfspraakID.Text <> "" Then
                            If priv_iAfspraakID <> CInt(txtAfspraakID.Text) Then
                                lblAfspraak.Text = "Bij opslaan wordt deze registratie gekoppeld aan een ANDERE afspraak: " & sAfspraakNaam & ""
                                FormatAfspraakInfo(True, "Warning")
                            Else
                                lblAfspraak.Text = "Deze registratie is gekoppeld aan afspraak: " & sAfspraakNaam & ""
                                FormatAfspraakInfo(True, "Info")
                            End If

                        Else
                            lblAfspraak.Text = "Deze registratie zal gekoppeld worden aan afspraak: " & sAfspraakNaam & ""
                            FormatAfspraakInfo(True, "Info")
                        End If

                        'Aangevinkt zetten'
                        For Each drRow As DataRow In PMdtAfsprakenMatches.Rows
                            ' Only the chosen agreement is ticked in the list; every other row is
                            ' unticked.
                            If drRow("AfspraakID").ToString = priv_iAfspraakID.ToString Then
                                drRow("Aangevinkt") = True
                            Else
                                drRow("Aangevinkt") = False
                            End If
                        Next
                    Else
                        ' With several matches and an existing link, the linked agreement stays
                        ' ticked.
                        If txtAfspraakID.Text <> "" Then
                            lblAfspraak.Text = "Er is meer dan één factuurafspraak die aan de huidige criteria voldoet! Klik hier om evt. te wijzigen."
                            FormatAfspraakInfo(True, "Warning")
                            For Each drRow As DataRow In PMdtAfsprakenMatches.Rows
                                If drRow("AfspraakID").ToString = txtAfspraakID.Text Then
                                    ' For a new line with automatic linking switched off, nothing
                                    ' is ticked.
                                    If priv_bNieuweRegel = True AndAlso chkAutomatischAfspraakKoppelenJN.IsChecked.GetValueOrDefault() = False Then
                                        drRow("Aangevinkt") = False
                                        Continue For
                                    End If
                                    drRow("Aangevinkt") = True
                                Else
                                    drRow("Aangevinkt") = False
                                End If
                            Next
                        Else
                            ' With several matches and no link yet, the highest-scoring candidate
                            ' is ticked under the same new-line rule.
                            lblAfspraak.Text = "Er zijn overlappende afspraken die aan de huidige criteria voldoen! Klik hier om te kiezen."
                            FormatAfspraakInfo(True, "Warning")
                            For Each drRow As DataRow In PMdtAfsprakenMatches.Rows
                                If drRow("AfspraakID").ToString = priv_iAfspraakID.ToString Then
                                    If priv_bNieuweRegel = True AndAlso chkAutomatischAfspraakKoppelenJN.IsChecked.GetValueOrDefault() = False Then
                                        drRow("Aangevinkt") = False
                                        Continue For
                                    End If
                                    drRow("Aangevinkt") = True
                                Else
                                    drRow("Aangevinkt") = False
                                End If
                            Next
                        End If
                    End If
                ElseIf iHuidigeAfspraakID <> 0 AndAlso txtAfspraakID.Text <> "" Then
                    'Melding enkel wanneer de regel al aan een afspraak gekoppeld was'
                    sAfspraakNaam = _database.GetValue("Naam", "tblFactuurafspraken", "ID=" & iHuidigeAfspraakID & "").ToString
                    ' No match but the line was linked before: the warning names the previous
                    ' agreement, and priv_iAfspraakID stays 0.
                    lblAfspraak.Text = "Op basis van de huidige selectie zal worden ONTkoppeld van afspraak: " & sAfspraakNaam & "!"
                    FormatAfspraakInfo(True, "Warning")
                End If
            End If
        End If

        ' Reached on every path except the two early exits. The customer exit restores the cursor
        ' itself, and the date exit leaves before the wait cursor is set.
        Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' "Info" gets the info icon and its colour, and any other type text gets the error icon and
    ''' the other colour. Hiding also clears the label text.
    ''' </summary>
    Private Sub FormatAfspraakInfo(bVisible As Boolean, sImgType As String)
        If bVisible Then
            Dim converter As New BrushConverter()
            expAfsprakenVandaag.Visibility = Visibility.Visible
            If sImgType = "Info" Then
                ' Pack URIs load the icons from the referenced PM.Images assembly.
                imgAfspraakWarning.Source = New BitmapImage(New Uri("pack://application:,,,/PM.Images;component/Dark/Info16.png"))
                ' TryCast gives Nothing if the converted value is not a Brush.
                lblAfspraak.Foreground = TryCast(converter.ConvertFrom("#FF1F4467"), Brush)
            Else
                imgAfspraakWarning.Source = New BitmapImage(New Uri("pack://application:,,,/PM.Images;component/Dark/Error16.png"))
                lblAfspraak.Foreground = TryCast(converter.ConvertFrom("#FFA41E1E"), Brush)
            End If
            imgAfspraakWarning.Visibility = Visibility.Visible
        Else
            ' Hidden keeps the controls' layout space, unlike Collapsed.
            expAfsprakenVandaag.Visibility = Visibility.Hidden
            imgAfspraakWarning.Visibility = Visibility.Hidden
            lblAfspraak.Text = ""
        End If
    End Sub
End Class
End Namespace
