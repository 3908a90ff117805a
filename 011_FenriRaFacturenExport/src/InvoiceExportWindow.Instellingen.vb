' Configures the settings tab of the invoice export window for the selected finance package.
' EnableFinpakketControls reads that package's row from tblFinPakket into class-level fields
' shared with the rest of the partial class and copies them into the tab-2 controls. It then
' restores a baseline of enabled and visible controls, applies per-package changes keyed on
' iFinPakket, and sizes the export list columns from a rule string. The helper methods each switch
' a group of controls, so a later call overrides an earlier one. ZetLabelsInstellingenTab2 reads
' the final visibility of the day-book code field, so it must run after every visibility change.
Imports BRANODEX
Imports System.IO
Imports System.Windows
Imports System.Windows.Controls

Partial Public Class InvoiceExportWindow
    Inherits System.Windows.Window

#Region "Declaraties"

    'Financieel pakket

    'Instellingen tab 2
    'Velden voor het Financieel pakket-overzicht
    'Standaard

    'Flame

#End Region

#Region "Instellingen per financieel pakket"

    ''' <summary>
    ''' Works in a fixed order: load the package record, show its values, reset the baseline, apply
    ''' the package case, fix the day-book label, then set the column widths. The query uses
    ''' iFinPakketDb, while the Select Case further down uses iFinPakket; these are two separate
    ''' fields.
    ''' </summary>
    Private Sub EnableFinpakketControls()
        'Hier gaan we het scherm aanpassen obv het geselecteerde financieel pakket
        'evenals de gegevens bepalen en in variabelen opslaan
        Dim sColRules As String = ""
        Dim sSql As String
        Dim drRecord As DataRow

        sSql = "SELECT * FROM tblFinPakket WHERE Finpak_id = " & iFinPakketDb

        ' When no record comes back, the fields keep whatever an earlier call stored, and those
        ' values are still written to the screen below.
        drRecord = PMdb.GetRecord(sSql)

        If drRecord IsNot Nothing Then
            'Waarden ophalen uit de database
            sDagboekcode = drRecord.Item("DagboekCode").ToString
            sDagboeknummer = drRecord.Item("DagboekNr").ToString
            ' The booking year is always the current calendar year and the booking period is
            ' cleared on every load, whatever the database holds.
            sBoekjaar = Year(Now).ToString
            sBoekperiode = ""

            ' If VervalDagen is DBNull or cannot be converted, the assignment throws before
            ' iVervaltermijn changes. The field is then shown empty, while iVervaltermijn keeps
            ' its previous value.
            Try
                iVervaltermijn = drRecord.Item("VervalDagen")
                sVervaltermijn = iVervaltermijn.ToString
            Catch ex As Exception
                sVervaltermijn = ""
            End Try

            ' These three columns are assigned without a DBNull check, so the table is expected to
            ' hold a value in each of them.
            bBoekperiodePerFactuur = drRecord.Item("PeriodePerFactuur")
            bNettoBedragen = drRecord.Item("NettoImport")
            bDebiteurGegevens = drRecord.Item("DebiteurGegevens")
            ' A DBNull period leaves sAantalPerioden at its previous value. That value is then
            ' passed through the 12/13 check below.
            If drRecord.Item("Periode") IsNot DBNull.Value Then
                sAantalPerioden = drRecord.Item("Periode").ToString
            End If
            ' Only "12" and "13" are accepted; any other value, including an empty one, becomes
            ' "12". For example, a stored 4 is shown as 12 in the combo box.
            If sAantalPerioden <> "12" And sAantalPerioden <> "13" Then
                sAantalPerioden = "12"
            End If

            sOmschrijving = drRecord.Item("Omschrijving").ToString
            ' The stored number is a mode from 0 to 7 that the Select Case below turns into the
            ' three description checkboxes. DBNull counts as mode 0.
            If drRecord.Item("ExtraOmschrijvingPerFactuur") IsNot DBNull.Value Then
                iExtraOmschrijvingPerFactuur = drRecord.Item("ExtraOmschrijvingPerFactuur")
            Else
                iExtraOmschrijvingPerFactuur = 0
            End If

            sAdministratiecode = drRecord.Item("Administratiecode").ToString
            sImporteur = drRecord.Item("Importeur").ToString
            sPadExport = drRecord.Item("PadExport").ToString

            sBestandsnaam = drRecord.Item("Bestandsnaam").ToString


        End If


        'Waarden tonen in het scherm
        txtTab2Boekjaar.Text = sBoekjaar
        txtTab2Boekperiode.Text = sBoekperiode
        txtTab2Dagboeknummer.Text = sDagboeknummer
        txtTab2Dagboekcode.Text = sDagboekcode
        txtTab2Vervaltermijn.Text = sVervaltermijn
        txtTab2Omschrijving.Text = sOmschrijving


        chkTab2NettoBedragen.IsChecked = bNettoBedragen
        txtTab2Importeur.Text = sImporteur
        txtTab2Administratiecode.Text = sAdministratiecode
        cmbTab2AantalPerioden.Text = sAantalPerioden

        txtTab2Bestandsnaam.Text = sBestandsnaam
        chkTab2DebiteurGegevens.IsChecked = bDebiteurGegevens

        ' The export path is only shown when the directory exists on this machine. Otherwise the
        ' field is blanked, although sPadExport keeps the stored path.
        If Directory.Exists(sPadExport) Then
            txtTab2PadExport.Text = sPadExport
        Else
            txtTab2PadExport.Text = ""
        End If

        Dim bOmschrijvingFactuurnummer As Boolean = False
        Dim bOmschrijvingKlantnummer As Boolean = False
        Dim bOmschrijvingZoekcode As Boolean = False

        ' Modes 1 to 3 select one extra description field, 4 to 6 a pair, and 7 all three; for
        ' example, 5 checks invoice number and search code. Mode 0, or any value outside 0 to 7,
        ' leaves all three unchecked.
        Select Case iExtraOmschrijvingPerFactuur
            Case 0
                'Geen optionele extra omschrijvingen
            Case 1
                'Factuurnummer
                bOmschrijvingFactuurnummer = True
            Case 2
                'Klantnummer
                bOmschrijvingKlantnummer = True
            Case 3
                'Zoekcode
                bOmschrijvingZoekcode = True
            Case 4
                'Factuurnummer en klantnummer
                bOmschrijvingFactuurnummer = True
                bOmschrijvingKlantnummer = True
            Case 5
                'Factuurnummer en zoekcode
                bOmschrijvingFactuurnummer = True
                bOmschrijvingZoekcode = True
            Case 6
                'Klantnummer en zoekcode
                bOmschrijvingKlantnummer = True
                bOmschrijvingZoekcode = True
            Case 7
                'Alle 3
                bOmschrijvingFactuurnummer = True
                bOmschrijvingKlantnummer = True
                bOmschrijvingZoekcode = True
        End Select

        chkTab2OmschrijvingFactuurnummer.IsChecked = bOmschrijvingFactuurnummer
        chkTab2OmschrijvingZoekcode.IsChecked = bOmschrijvingZoekcode
        chkTab2OmschrijvingKlantnummer.IsChecked = bOmschrijvingKlantnummer


        ' The two period checkboxes are always set as an opposite pair, so exactly one basis is
        ' selected before the period section decides what to show.
        If bBoekperiodePerFactuur = True Then
            chkTab2BoekperiodeFactuurdatum.IsChecked = True
            chkTab2BoekperiodeJaarPeriode.IsChecked = False
        Else
            chkTab2BoekperiodeFactuurdatum.IsChecked = False
            chkTab2BoekperiodeJaarPeriode.IsChecked = True
        End If

        'Instellingen standaard tonen
        ZichtbaarheidTab2BTW()
        ' Called with their defaults, these three helpers make the BTW list, the general settings
        ' and the period section visible. This gives every package the same starting point before
        ' its case hides parts again.
        ZichtbaarheidOverig()
        ZichtbaarheidTab2PeriodeBasis()

        'Aanpassingen per financieel pakket
        Me.txtTab2Dagboeknummer.IsEnabled = True
        ' Re-enabling these fields and hiding the package-specific controls undoes whatever the
        ' previously selected package changed. Each case below then only sets what differs from
        ' this baseline.
        Me.txtTab2Dagboekcode.IsEnabled = True
        Me.txtTab2Vervaltermijn.IsEnabled = True
        Me.txtTab2Bestandsnaam.IsEnabled = True

        Me.chkTab2NettoBedragen.Visibility = Windows.Visibility.Hidden
        Me.txtTab2Importeur.Visibility = Windows.Visibility.Hidden
        Me.txtTab2Administratiecode.Visibility = Windows.Visibility.Hidden
        Me.txtInfoTab2Administratiecode.Visibility = Windows.Visibility.Hidden
        Me.chkTab2DebiteurGegevens.Visibility = Windows.Visibility.Hidden
        Me.txtInfoTab2DebiteurGegevens.Visibility = Windows.Visibility.Hidden
        ' These are the defaults for a package whose case leaves them alone. Cases 40, 41, 1 and
        ' 12 set the factor to -1. Cases 40, 42, 8, 45, 1 and 12 override the maximum description
        ' length, with 250, 36, 36, 30, 20 and 25 respectively.
        iOmrekenfactorFactuur = 1
        iMaxLengteOmschrijving = 60
        cBTWCode = ""
        ' Each case also sets sColRules, a comma-separated list of "binding path;width" pairs used
        ' by the width loop at the end. Any column not listed gets width 0 and so disappears from
        ' the export list.
        Select Case iFinPakket

            ' Hides the period section, the BTW list and all general settings, including the
            ' export button. Only the first column keeps a width.
            Case -1
                ZichtbaarheidTab2PeriodeBasis(False, True)
                ZichtbaarheidTab2BTW(Windows.Visibility.Hidden)
                ZichtbaarheidOverig(Windows.Visibility.Hidden)

                sColRules = "LeegVeld;150"

            ' The file name is fixed to FMUTA6 and locked, so the stored Bestandsnaam value is
            ' overwritten on screen.
            Case 38
                Me.chkTab2DebiteurGegevens.Visibility = Windows.Visibility.Visible
                Me.txtInfoTab2DebiteurGegevens.Visibility = Windows.Visibility.Visible
                Me.txtTab2Bestandsnaam.Text = "FMUTA6"
                Me.txtTab2Bestandsnaam.IsEnabled = False
                ' Passing True for bAllesVerbergen hides the whole period block, including the
                ' booking year and period fields, whatever the checkbox state is.
                ZichtbaarheidTab2PeriodeBasis(False, True)

                sColRules = "LeegVeld;150,Bedrijfsnaam;200,Regelnummer;100,Dagboekcode;100,Dagboeknummer;100,KopOmschrijving;200,FactuurdatumExport;100,Debiteurnummer;100,KopBrutoExport;100,VervaldatumFactuurExport;100,SubBrutoExport;100,SubBTWExport;100,BTWCode;100,SubOmschrijvingExport;200,SubGrootboekOmzet;100,Aantal;100,Storno;100,Valutacode;100,Koers;100"

            Case 37
                Me.txtTab2Dagboekcode.Visibility = Windows.Visibility.Hidden
                Me.txtTab2Vervaltermijn.IsEnabled = False
                ZichtbaarheidTab2PeriodeBasis(False, True)
                ZichtbaarheidTab2BTW(Windows.Visibility.Hidden)

                sColRules = "LeegVeld;150,Bedrijfsnaam;200,FactuurdatumExport;100,Dagboeknummer;100,KopOmschrijving;200,KopGrootboekDebiteuren;110,KopBrutoExport;100,SubNettoExport;100,SubBTWExport;100,SubGrootboekOmzet;100,SubGrootboekBTW;100,Debiteurnummer;100"

            ' With an empty rule string, Split returns one empty entry that matches no binding
            ' path. As a result every column, including LeegVeld, gets width 0.
            Case 39
                Me.txtTab2Importeur.Visibility = Windows.Visibility.Visible
                Me.txtTab2Administratiecode.Visibility = Windows.Visibility.Visible
                Me.txtInfoTab2Administratiecode.Visibility = Windows.Visibility.Visible
                ' The administration code is shown but read-only, so it can only come from the
                ' stored record.
                Me.txtTab2Administratiecode.IsEnabled = False
                Me.txtTab2Dagboekcode.Visibility = Windows.Visibility.Hidden
                Me.txtTab2Dagboeknummer.Visibility = Windows.Visibility.Hidden
                Me.txtInfoTab2Dagboek.Visibility = Windows.Visibility.Hidden

                Me.txtTab2Vervaltermijn.IsEnabled = False
                ZichtbaarheidTab2PeriodeBasis(False, True)

                sColRules = ""

            ' Because the BTW list is hidden and the description limit is 250, this package has
            ' the widest description allowance of all the cases.
            Case 40
                iOmrekenfactorFactuur = -1
                iMaxLengteOmschrijving = 250

                Me.txtTab2Dagboekcode.Visibility = Windows.Visibility.Hidden
                Me.txtTab2Dagboeknummer.Visibility = Windows.Visibility.Hidden
                Me.txtInfoTab2Dagboek.Visibility = Windows.Visibility.Hidden

                ZichtbaarheidTab2PeriodeBasis(False, True)
                ZichtbaarheidTab2BTW(Windows.Visibility.Hidden)

                sColRules = "LeegVeld;150,BedrijfsnaamExport;200,FactuurdatumExport;100,KopGrootboekBTW;100,KopBTWExport;100,KopGrootboekBTWOmschrijving;150,KopGrootboekDebiteuren;110,KopGrootboekDebiteurenOmschrijving;150,KopBrutoExport;100,FactuurAdresExport;150,FactuurPostcodePlaatsLandExport;200,VervaldatumFactuurExport;100,KopOmschrijving;200,SubNettoExport;100,SubOmschrijvingExport;200,SubGrootboekOmzet;100"

            Case 41
                Me.iOmrekenfactorFactuur = -1
                Me.txtTab2Dagboeknummer.IsEnabled = False

                ZichtbaarheidTab2PeriodeBasis(False, True)
                sColRules = "LeegVeld;150,Bedrijfsnaam;200,Adres;150,Postcode;100,Plaats;150,Regelnummer;100,Dagboekcode;100,KopOmschrijving;200,KopGrootboekDebiteuren;110,FactuurdatumExport;100,Debiteurnummer;100,KopBrutoExport;100,SubNettoExport;100,SubBTWExport;100,BTWCode;100,SubOmschrijvingExport;200,SubGrootboekOmzet;100,SubGrootboekBTW;100,Valutacode;100,Koers;100"

            ' This case does not call ZichtbaarheidTab2PeriodeBasis, so the period section stays
            ' visible and enabled as the baseline left it.
            Case 42
                iMaxLengteOmschrijving = 36
                Me.txtTab2Dagboeknummer.IsEnabled = False

                sColRules = "LeegVeld;150,Bedrijfsnaam;200,Dagboekcode;100,Boekjaar;100,Boekperiode;100,KopOmschrijving;200,KopGrootboekDebiteuren;110,FactuurdatumExport;100,VervaldatumFactuurExport;100,Debiteurnummer;100,KopBrutoExport;100,SubNettoExport;100,SubBTWExport;100,BTWCode;100,SubOmschrijvingExport;200,SubGrootboekOmzet;100,Valutacode;100"

            ' The file name is fixed to DEBFAC. The day-book and due-term fields with their labels
            ' are hidden, while the period section stays visible.
            Case 43
                Me.chkTab2DebiteurGegevens.Visibility = Windows.Visibility.Visible
                Me.txtInfoTab2DebiteurGegevens.Visibility = Windows.Visibility.Visible
                Me.txtTab2Bestandsnaam.Text = "DEBFAC"
                Me.txtTab2Bestandsnaam.IsEnabled = False

                Me.txtTab2Dagboekcode.Visibility = Windows.Visibility.Hidden
                Me.txtTab2Dagboeknummer.Visibility = Windows.Visibility.Hidden
                Me.txtInfoTab2Dagboek.Visibility = Windows.Visibility.Hidden
                Me.txtTab2Vervaltermijn.Visibility = Windows.Visibility.Hidden
                Me.txtInfoTab2Vervaldatum.Visibility = Windows.Visibility.Hidden
                Me.txtInfoTab2Vervaldatum2.Visibility = Windows.Visibility.Hidden

                sColRules = "LeegVeld;150,Bedrijfsnaam;200,ZoekcodeExport;100,Boekjaar;100,Boekperiode;100,KopOmschrijving;200,FactuurdatumExport;100,KopBrutoExport;100,SubNettoExport;100,SubBTWExport;100,BTWCode;100,SubOmschrijvingExport;200"

            ' Only the column layout changes here; every control keeps its baseline state.
            Case 44
                sColRules = "LeegVeld;150,Bedrijfsnaam;200,Regelnummer;100,Dagboekcode;100,Dagboeknummer;100,KopOmschrijving;200,SubOmschrijvingExport;200,FactuurdatumExport;100,Debiteurnummer;100,VervaldatumFactuurExport;100,KopBrutoExport;100,SubGrootboekOmzet;100,SubNettoExport;100,SubBTWExport;100,BTWCode;100,Valutacode;100"

            ' The booking year field is hidden after the baseline may have shown it, while the
            ' period field and the rest of the period block stay as the baseline left them.
            Case 45
                iMaxLengteOmschrijving = 30
                Me.txtTab2Boekjaar.Visibility = Windows.Visibility.Hidden
                Me.txtTab2Dagboeknummer.IsEnabled = False
                Me.txtTab2Dagboekcode.IsEnabled = False
                Me.txtTab2Vervaltermijn.IsEnabled = False

                sColRules = "LeegVeld;150,Bedrijfsnaam;200,Boekjaar;100,Boekperiode;100,KopOmschrijving;200,Debiteurnummer;100,FactuurdatumExport;100,SubOmschrijvingExport;200,KopBrutoExport;100,KopBTWExport;100,KopNettoExport;100,SubBrutoExport;100,SubNettoExport;100,SubBTWExport;100,BTWCode;100"

            ' The file name is fixed to BOEKEN and locked. Hiding the day-book code also makes
            ' ZetLabelsInstellingenTab2 show the shorter label.
            Case 1
                iOmrekenfactorFactuur = -1
                iMaxLengteOmschrijving = 20
                Me.txtTab2Dagboekcode.Visibility = Windows.Visibility.Hidden
                Me.txtTab2Vervaltermijn.IsEnabled = False
                Me.chkTab2DebiteurGegevens.Visibility = Windows.Visibility.Visible
                Me.txtInfoTab2DebiteurGegevens.Visibility = Windows.Visibility.Visible
                Me.txtTab2Bestandsnaam.Text = "BOEKEN"
                Me.txtTab2Bestandsnaam.IsEnabled = False

                sColRules = "LeegVeld;150,Bedrijfsnaam;200,Dagboeknummer;100,Boekjaar;100,Boekperiode;100,KopOmschrijving;200,FactuurdatumExport;100,KopGrootboekDebiteuren;110,Debiteurnummer;100,KopBrutoExport;100,SubBrutoExport;100,SubNettoExport;100,SubBTWExport;100,BTWCode;100,SubOmschrijvingExport;200,SubGrootboekOmzet;100,Aantal;100,Storno;100,Valutacode;100,Koers;100"

            Case 5
                Me.txtTab2Dagboeknummer.IsEnabled = False
                Me.txtTab2Vervaltermijn.IsEnabled = False

                sColRules = "LeegVeld;150,Bedrijfsnaam;200,Dagboekcode;100,Boekjaar;100,Boekperiode;100,KopOmschrijving;200,FactuurdatumExport;100,Debiteurnummer;100,KopBrutoExport;100,SubNettoExport;100,SubBTWExport;100,BTWCode;100,SubOmschrijvingExport;200,SubGrootboekOmzet;100,KopIncasso;100,Valutacode;100,Koers;100"

            Case 8
                iMaxLengteOmschrijving = 36
                Me.txtTab2Dagboeknummer.IsEnabled = False
                ZichtbaarheidTab2PeriodeBasis(False, True)

                sColRules = "LeegVeld;150,Bedrijfsnaam;200,Dagboekcode;100,KopOmschrijving;200,FactuurdatumExport;100,VervaldatumFactuurExport;100,Debiteurnummer;100,KopBrutoExport;100,SubNettoExport;100,SubBTWExport;100,BTWCode;100,SubOmschrijvingExport;200,SubGrootboekOmzet;100,Valutacode;100"

            ' The period section is hidden, but every baseline field stays editable.
            Case 9
                ZichtbaarheidTab2PeriodeBasis(False, True)

                sColRules = "LeegVeld;150,Bedrijfsnaam;200,FactuurdatumExport;100,Dagboekcode;100,Dagboeknummer;100,Regelnummer;100,KopOmschrijving;200,Debiteurnummer;100,KopBrutoExport;100,VervaldatumFactuurExport;100,SubBrutoExport;100,SubBTWExport;100,BTWCode;100,SubOmschrijvingExport;200,SubGrootboekOmzet;100,Aantal;100,Storno;100,Valutacode;100,Koers;100"

            ' The debtor-details option is shown and the BTW list hidden. The period section keeps
            ' its baseline state.
            Case 12
                iMaxLengteOmschrijving = 25
                iOmrekenfactorFactuur = -1
                Me.chkTab2DebiteurGegevens.Visibility = Windows.Visibility.Visible
                Me.txtInfoTab2DebiteurGegevens.Visibility = Windows.Visibility.Visible
                Me.txtTab2Dagboeknummer.IsEnabled = False
                Me.txtTab2Vervaltermijn.IsEnabled = False
                ZichtbaarheidTab2BTW(Windows.Visibility.Hidden)

                sColRules = "LeegVeld;150,Bedrijfsnaam;200,Boekjaar;100,Boekperiode;100,Dagboekcode;100,KopGrootboekDebiteuren;110,KopOmschrijving;200,FactuurdatumExport;100,Debiteurnummer;100,KopBrutoExport;100,SubNettoExport;100,SubBTWExport;100,SubOmschrijvingExport;200,SubGrootboekOmzet;100,SubGrootboekBTW;100"

            ' The booking year field is hidden while the rest of the period block stays visible,
            ' and the net amounts checkbox is made visible.
            Case 19
                Me.txtTab2Boekjaar.Visibility = Windows.Visibility.Hidden
                Me.txtTab2Dagboeknummer.IsEnabled = False
                Me.txtTab2Vervaltermijn.IsEnabled = False
                Me.chkTab2NettoBedragen.Visibility = Windows.Visibility.Visible
                Me.txtInfoTab2Administratiecode.Visibility = Windows.Visibility.Visible

                sColRules = "LeegVeld;150,Bedrijfsnaam;200,FactuurdatumExport;100,KopOmschrijving;200,Dagboekcode;100,SubNettoExport;100,SubBrutoExport;100,SubGrootboekOmzet;100,BTWCode;100,Debiteurnummer;100"

            ' Any package number not listed is treated like -1: everything but the first column is
            ' hidden, along with the export button.
            Case Else
                Me.ZichtbaarheidTab2PeriodeBasis(False, True)
                Me.ZichtbaarheidTab2BTW(Windows.Visibility.Hidden)
                Me.ZichtbaarheidOverig(Windows.Visibility.Hidden)

                sColRules = "LeegVeld;150"
        End Select

        ' This must run after the Select Case, because the label depends on whether the chosen
        ' case hid the day-book code field.
        ZetLabelsInstellingenTab2()

        'Kolombreedte bepalen

        Dim gvwGridview As GridView
        Dim iCount As Integer
        Dim iWidth As Double
        Dim sColumn As String

        ' The list view must use a GridView. Otherwise TryCast yields Nothing and the loop below
        ' cannot read any columns.
        gvwGridview = TryCast(lvwTab2Export.View, GridView)
        iCount = 0
        iWidth = 0
        sColumn = ""

        Dim arrColRules As String()
        Dim arrColDef As String()
        arrColRules = Split(sColRules, ",")


        ' Each column's width is looked up by the path of its display binding. The first rule
        ' whose name matches decides the width.
        For Each gvc As GridViewColumn In gvwGridview.Columns
            Try
                ' A column without a Binding-typed DisplayMemberBinding makes this line throw. The
                ' catch then gives that column width 0.
                sColumn = (DirectCast(gvc.DisplayMemberBinding, System.Windows.Data.Binding)).Path.Path
            Catch ex As Exception
                sColumn = ""
                iWidth = 0
            End Try

            If sColumn <> "" Then
                ' Each rule is split on ";" into a name and a width. A match exits the loop with
                ' that width, and a loop that runs out of rules leaves iWidth at 0. For example,
                ' under case 44 a column bound to Bedrijfsnaam gets 200 and one bound to Adres
                ' gets 0.
                For iCount = 0 To arrColRules.GetLength(0) - 1
                    arrColDef = Split(arrColRules(iCount).ToString, ";")
                    If Trim(arrColDef(0).ToString) = sColumn Then
                        Try
                            ' The trimmed text is converted implicitly to Double. A rule without a
                            ' ";width" part, or with a non-numeric width, throws here and falls
                            ' back to 120.
                            iWidth = Trim(arrColDef(1).ToString)
                            Exit For
                        Catch ex As Exception
                            iWidth = 120 'Default width
                            Exit For
                        End Try
                    End If
                    ' This line is only reached for a non-matching rule, because a match leaves
                    ' the loop through Exit For first. Resetting here means a column named by no
                    ' rule ends at width 0.
                    iWidth = 0
                Next
            End If
            ' Width 0 hides a column without removing it, so its binding stays in place for a
            ' later package that gives it a width again.
            gvc.Width = iWidth
        Next

    End Sub

    ''' <summary>
    ''' Sets a single visibility on every general setting, including the export path, file name,
    ''' description options, the export button and the save-settings option. The default Visible
    ''' restores them, while Hidden leaves tab 2 with no way to export.
    ''' </summary>
    Private Sub ZichtbaarheidOverig(Optional pVisibility As Visibility = Visibility.Visible)

        Me.txtTab2Boekjaar.Visibility = pVisibility
        Me.txtTab2Boekperiode.Visibility = pVisibility

        Me.txtTab2Dagboeknummer.Visibility = pVisibility
        Me.txtTab2Dagboekcode.Visibility = pVisibility
        Me.txtInfoTab2Dagboek.Visibility = pVisibility

        Me.txtInfoTab2Vervaldatum.Visibility = pVisibility
        Me.txtInfoTab2Vervaldatum2.Visibility = pVisibility
        Me.txtTab2Vervaltermijn.Visibility = pVisibility

        Me.txtInfoTab2Bestandspad.Visibility = pVisibility
        Me.txtTab2PadExport.Visibility = pVisibility
        Me.cmdTab2GetBestandspad.Visibility = pVisibility

        Me.txtInfoTab2Bestandsnaam.Visibility = pVisibility
        Me.txtTab2Bestandsnaam.Visibility = pVisibility

        Me.txtInfoTab2Omschrijving.Visibility = pVisibility
        Me.txtTab2Omschrijving.Visibility = pVisibility
        Me.stpOmschrijving.Visibility = pVisibility
        Me.txtInfoTab2OmschrijvingPlus.Visibility = pVisibility

        Me.txtInfoTab2Instellingen.Visibility = pVisibility
        Me.bxTab2Instellingen.Visibility = pVisibility

        Me.cmdExporteren.Visibility = pVisibility

        'Optie opslaan van instellingen tonen
        Me.chkTab2OpslaanInstellingen.Visibility = pVisibility
        Me.txtInfoTab2OpslaanInstellingen.Visibility = pVisibility

    End Sub

    ''' <summary>
    ''' Only Hidden is tested, so a day-book code field in any other non-visible state would still
    ''' get the combined label.
    ''' </summary>
    Private Sub ZetLabelsInstellingenTab2()
        'Overzicht: Dagboeknummer / Dagboekcode
        'Indien dagboekcode verborgen is
        If txtTab2Dagboekcode.Visibility = Windows.Visibility.Hidden Then
            Me.txtInfoTab2Dagboek.Text = "Dagboeknummer"
        Else
            Me.txtInfoTab2Dagboek.Text = "Dagboeknummer / Dagboekcode"
        End If
    End Sub

    ''' <summary>
    ''' bAllesVerbergen takes precedence and hides the whole period block, whatever
    ''' bDisablenFactuurdatum says. Otherwise the block is shown, optionally forced to the
    ''' year/period basis and locked, and then either the year/period fields or the
    ''' number-of-periods combo box is shown.
    ''' </summary>
    Private Sub ZichtbaarheidTab2PeriodeBasis(Optional bDisablenFactuurdatum As Boolean = False, Optional bAllesVerbergen As Boolean = False)
        If bAllesVerbergen = True Then
            Me.stpPeriodeBasis.Visibility = Windows.Visibility.Hidden
            Me.cmbTab2AantalPerioden.Visibility = Windows.Visibility.Hidden
            Me.txtTab2Boekperiode.Visibility = Windows.Visibility.Hidden
            Me.txtTab2Boekjaar.Visibility = Windows.Visibility.Hidden
            Me.txtInfoTab2PeriodeBasis.Visibility = Windows.Visibility.Hidden
            Me.txtInfoTab2PeriodeBasis2.Visibility = Windows.Visibility.Hidden
        Else
            Me.stpPeriodeBasis.Visibility = Windows.Visibility.Visible
            Me.txtInfoTab2PeriodeBasis.Visibility = Windows.Visibility.Visible
            Me.txtInfoTab2PeriodeBasis2.Visibility = Windows.Visibility.Visible

            If bDisablenFactuurdatum = True Then
                Me.chkTab2BoekperiodeFactuurdatum.IsChecked = False
                Me.chkTab2BoekperiodeJaarPeriode.IsChecked = True

                Me.stpPeriodeBasis.IsEnabled = False
            Else
                Me.stpPeriodeBasis.IsEnabled = True
            End If

            ' IsChecked is a nullable Boolean, so an unset state does not equal True. In that case
            ' the number-of-periods combo box is shown.
            If Me.chkTab2BoekperiodeJaarPeriode.IsChecked = True Then
                Me.cmbTab2AantalPerioden.Visibility = Windows.Visibility.Hidden
                Me.txtInfoTab2PeriodeBasis.Text = "Boekjaar / Boekperiode"
                Me.txtTab2Boekjaar.Visibility = Windows.Visibility.Visible
                Me.txtTab2Boekperiode.Visibility = Windows.Visibility.Visible
            Else
                Me.txtTab2Boekperiode.Visibility = Windows.Visibility.Hidden
                Me.txtTab2Boekjaar.Visibility = Windows.Visibility.Hidden
                Me.txtInfoTab2PeriodeBasis.Text = "Aantal perioden"
                Me.cmbTab2AantalPerioden.Visibility = Windows.Visibility.Visible
            End If
        End If
    End Sub


    ''' <summary>
    ''' Switches the BTW frame, the BTW list and its label together, so they are always in the same
    ''' state.
    ''' </summary>
    Private Sub ZichtbaarheidTab2BTW(Optional pVisibility As Visibility = Visibility.Visible)

        Me.bxTab2BTW.Visibility = pVisibility
        Me.lvwTab2BTW.Visibility = pVisibility
        Me.txtInfoTab2BTW.Visibility = pVisibility

    End Sub


#End Region

End Class
