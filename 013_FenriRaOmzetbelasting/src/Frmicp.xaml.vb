' Manages a window for preparing and sending intra-community supply (ICP) declarations for one
' client relation, loading client, adviser and fiscal-unit details from an ODBC database into form
' fields. The constructor loads the embedded country, data-type and element tables and binds the
' declaration grid. When content is rendered, it reads the company name, fills the year list and
' calls WijzigenKlant. WijzigenKlant fills the SBR fields, derives the declaration year with its
' year-dependent settings, and lists the existing declarations. Closing is routed through
' CheckOpslaan so that unsaved work can stop the window from closing.
Imports System.ComponentModel
Imports System.Data.Odbc
Imports System.IO
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Data
Imports System.Windows.Input
Imports BRANODEX.CompositeControls

Partial Public Class IcpDeclarationWindow
    Inherits System.Windows.Window

    Private PMmisc As New BRANODEX.Miscelaneous
    Private PMfuncties As New clsFuncties

    Private PMdsXbrl As New DatasetICP
    ''' <summary>
    ''' Holds the same DataTable instance as the dataset, so rows edited through the grid bound in
    ''' the constructor are rows of PMdsXbrl itself.
    ''' </summary>
    Private virtualPMdtICPMeervoudig As DataTable = PMdsXbrl.virtualPMdtICPMeervoudig

    ''' <summary>
    ''' Zero means no relation; the fiscal-unit ID stays zero until HaalRelatieID_FiscaleEenheid
    ''' finds a client whose normalised VAT number matches.
    ''' </summary>
    Private pub_iRelatieID As Long = 0
    Private pub_iRelatieID_FiscaleEenheid As Long = 0
    Private pub_sBedrijfsNaam As String = ""
    Private pub_sEntiteit As String = ""
    Private bFiscaleEenheid As Boolean = False

    Private ReadOnly sModule As String = "RECPMTP"
    ''' <summary>
    ''' Zero means not yet chosen; BepaalOfWijzigJaar then derives it from today's date only once,
    ''' and later calls keep the chosen year.
    ''' </summary>
    Private _opgaafYear As Integer = 0

    ''' <summary>
    ''' Filled by BepaalOfWijzigJaar from the 2013 or 2014 value, depending on whether the
    ''' declaration year is before 2014.
    ''' </summary>
    Private sSoftwareversie As String = ""
    Private sSoftwareversie_2013 As String = "01"
    Private sSoftwareversie_2014 As String = "14.01"

    Private sRelatienummerBelastingdienst As String = ""
    Private sRelatienummerBelastingdienst_2013 As String = "<relatienummer-2013>"
    Private sRelatienummerBelastingdienst_2014 As String = "<relatienummer-2014>"

    ''' <summary>
    ''' Zero means no declaration is selected; Menu_MouseEnter disables the report items in that
    ''' case.
    ''' </summary>
    Private iActieveOpgaaf As Integer = 0
    Private bVerzonden As Boolean = False
    Private bVerzendenToegestaan As Boolean = False

    ''' <summary>
    ''' Semicolon-separated period names: 12 months, 4 quarters, 8 month names for the fiscal-year
    ''' quarter variant, and 4 two-month pairs.
    ''' </summary>
    Private sWaardenMaand As String = "Januari;Februari;Maart;April;Mei;Juni;Juli;Augustus;September;Oktober;November;December"
    Private sWaardenKwartaal As String = "Eerste kwartaal;Tweede kwartaal;Derde kwartaal;Vierde kwartaal"
    Private sWaardenBoekjaarkwartaal As String = "November;December;Februari;Maart;Mei;Juni;Augustus;September"
    Private sWaarden2Maands As String = "Januari/Februari;April/Mei;Juli/Augustus;Oktober/November"

    Private pub_Opmerking As String = ""
    Private sBestandsnaamSBRManager As String = "BRANODEX-SBRManager.exe"

    Private PMdtDataTypen As New DataTable
    Private PMdtElementen As New DataTable
    Private PMdtLandCodes As New DataTable

    ''' <summary>
    ''' Set by BepaalOfWijzigJaar to one of the per-year entrypoints below; any year without its own
    ''' branch leaves it empty.
    ''' </summary>
    Private sInstanceXsd As String = ""
    '                       toegevoegd vanaf 2012
    ' voorbeeld instanceXsd voor verschillende jaren 
    Private sInstanceXsd_2011 As String = ""
    Private sInstanceXsd_2012 As String = "http://www.nltaxonomie.nl/6.0/report/bd/entrypoints/rpt-bd-intra-communautaire-prestaties-2012.xsd"
    Private sInstanceXsd_2013 As String = "http://www.nltaxonomie.nl/7.0/report/bd/entrypoints/rpt-bd-intra-communautaire-prestaties-2013.xsd"
    Private sInstanceXsd_2014 As String = "http://www.nltaxonomie.nl/8.0/report/bd/entrypoints/bd-rpt-icp-opgaaf-2014.xsd"
    Private sInstanceXsd_2015 As String = "http://www.nltaxonomie.nl/9.0/report/bd/entrypoints/bd-rpt-icp-opgaaf-2015.xsd"
    Private sInstanceXsd_2016 As String = "http://www.nltaxonomie.nl/10.0/report/bd/entrypoints/bd-rpt-icp-opgaaf-2016.xsd"
    Private sInstanceXsd_2017 As String = "http://www.nltaxonomie.nl/nt11/bd/20161207/entrypoints/bd-rpt-icp-opgaaf-2017.xsd"
    Private sInstanceXsd_2018 As String = "http://www.nltaxonomie.nl/nt12/bd/20171213/entrypoints/bd-rpt-icp-opgaaf-2018.xsd"
    Private sInstanceXsd_2019 As String = "http://www.nltaxonomie.nl/nt13/bd/20181212/entrypoints/bd-rpt-icp-opgaaf-2019.xsd"
    Private sInstanceXsd_2020 As String = "http://www.nltaxonomie.nl/nt14/bd/20191211/entrypoints/bd-rpt-icp-opgaaf-2020.xsd"
    Private sInstanceXsd_2021 As String = "http://www.nltaxonomie.nl/nt15/bd/20201209/entrypoints/bd-rpt-icp-opgaaf-2021.xsd"
    Private sInstanceXsd_2022 As String = "http://www.nltaxonomie.nl/nt16/bd/20211208/entrypoints/bd-rpt-icp-opgaaf-2022.xsd"
    Private sInstanceXsd_2023 As String = "http://www.nltaxonomie.nl/nt17/bd/20221207/entrypoints/bd-rpt-icp-opgaaf-2023.xsd"
    Private sInstanceXsd_2024 As String = "http://www.nltaxonomie.nl/nt18/bd/20231213/entrypoints/bd-rpt-icp-opgaaf-2024.xsd"
    Private sInstanceXsd_2025 As String = "http://www.nltaxonomie.nl/nt19/bd/20241211/entrypoints/bd-rpt-icp-opgaaf-2025.xsd"
    Private sInstanceXsd_2026 As String = ""

    Private sBerichtsoort As String = "ICP"

    Private sTekstCheckData As String = ""
    Private iTellerCheckData As Integer = 0
    Private sTekstCheckElfProef As String = ""
    Private sTekstCheckGelijkheid As String = ""
    Private sTekstOmschrijvingDataTypeFout As String = ""

    Private sVolledigPadExportXML As String = ""
    ''' <summary>
    ''' Dates are stored in the database as dd-MM-yyyy and written to the XBRL instance as
    ''' yyyy-MM-dd, so values must be converted between these two formats.
    ''' </summary>
    Private sFormaatDatum As String = "dd-MM-yyyy" ' format van datum in DB
    Private sXbrlDatum As String = "yyyy-MM-dd" ' format van datum in XBRL bestand

    Private sOpmerkingOud As String = ""
    Private sOpmerkingNieuw As String = ""
    Public Sub New(iRelatieID As Long, bVerzendenToegestaan2 As Boolean)


        InitializeComponent()

        pub_iPersoonID = Application.PersoonID

        pub_iRelatieID = iRelatieID
        bVerzendenToegestaan = bVerzendenToegestaan2
        PMdb = New BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)

        ' Runs before any lookup so the country, data-type and element tables are already filled
        ' when later code validates or builds declaration data.
        InitLandCodesDataTypenEnElementen()

        ' The grouped view of the declaration list comes from the window resources.
        viewOpgaven = CType(Me.Resources("GroupSourceOpgaven"), CollectionViewSource)

        lvwICP.DataContext = virtualPMdtICPMeervoudig

        ' Applies the initial visibility of the send controls right away, using the send
        ' permission passed in.
        ZichtbaarheidOpgaafVerzenden()

    End Sub


    ''' <summary>
    ''' Loads the company name first; a failed lookup means the relation ID is unusable, so the
    ''' window is not opened.
    ''' </summary>
    Private Sub frmICP_ContentRendered(sender As Object, e As EventArgs)

        Try
            pub_sBedrijfsNaam = PMdb.GetValue("BedrijfsNaam", "tblNAW", "RelatieID=" & pub_iRelatieID & "").ToString
        Catch ex As Exception
            ' The window is hidden and DoEvents is called so the hide is processed before the
            ' modal error message appears.
            Me.Hide()

            PMmisc.DoEvents()

            PMmisc.msgBoxError("SBR Opgaaf ICP heeft niet de juiste opstartparameters meegekregen!" & Environment.NewLine & Environment.NewLine &
            "Het programma kan niet worden geopend.", "", Me)

            Me.Close()
            Exit Sub
        End Try

        ' The year list must be filled before WijzigenKlant, because BepaalOfWijzigJaar selects
        ' the default year in this combo.
        VulComboJaren()

        Call WijzigenKlant()

    End Sub

    Private Sub cmdTerug(sender As Object, e As RoutedEventArgs)
        ' Close raises the Closing event, so leaving through this button goes through the same
        ' save check as closing the window directly.
        Me.Close()
    End Sub

    Private Sub cmdOpslaan(sender As Object, e As RoutedEventArgs)
        Call OpslaanIndienNodig()
    End Sub

    Private Sub frmICP_Closing(sender As Object, e As CancelEventArgs)
        ' A False result from CheckOpslaan cancels the close and keeps the window open.
        If CheckOpslaan() = False Then
            e.Cancel = True
        End If
    End Sub

    Private Sub WijzigenKlant()

        ' Fills the SBR contact, adviser and fiscal-unit fields before the year settings and the
        ' declaration list are applied.
        VulSbrGegevensBijOpstarten()
        Call BepaalOfWijzigJaar()

        Dim sKlantnummer As String = PMdb.GetValue("KlantNr", "Klanten", "RelatieID=" & pub_iRelatieID & "", "").ToString


        txtInfoOverzichtOpgaven.Text = pub_sBedrijfsNaam

        pmWindowHeader.SubTitle = pub_sBedrijfsNaam & " - " & sKlantnummer

        VulOpgaafLijst(False)

        Call ZichtbaarheidOpgaafVerzenden()

        ' When the client has no declarations yet, the new-declaration popup opens centred on the
        ' window.
        If lvwOpgaven.HasItems = False Then
            ' Setting the box to False and then to True makes sure its Checked handler fires even
            ' if it was already checked, because WPF raises Checked only when the value changes.
            chkPopupNieuwKwartaal.IsChecked = False
            chkPopupNieuwKwartaal.IsChecked = True
            PopupNieuw.Placement = PlacementMode.Center
            PopupNieuw.IsOpen = True
            PopupNieuw.StaysOpen = False
        End If


    End Sub

    Private Sub BepaalOfWijzigJaar()

        ' Without a chosen year, a run in January (month 1) of year Y uses Y-1, since that month
        ' usually covers the previous year's last period; any later month uses Y.
        If _opgaafYear = 0 Then
            Dim dtmVandaag As Date = Today
            If dtmVandaag.Month = 1 Then
                _opgaafYear = dtmVandaag.Year - 1
            Else
                _opgaafYear = dtmVandaag.Year
            End If
            Call ZetComboItem(cmbAnderJaar, _opgaafYear.ToString)
        End If

        ' Per 2014 zijn naast het jaar 2014 nog een aantal velden bijgekomen, per 2015 ook nog een aantal
        ' Instelling van software versie moet
        IsIcpVoor2014 = False
        ' 2014 settings are the default; years before 2014 switch to the 2013 relation number and
        ' software version.
        sRelatienummerBelastingdienst = sRelatienummerBelastingdienst_2014
        sSoftwareversie = sSoftwareversie_2014
        If _opgaafYear < 2014 Then
            IsIcpVoor2014 = True
            sRelatienummerBelastingdienst = sRelatienummerBelastingdienst_2013
            sSoftwareversie = sSoftwareversie_2013
        End If

        ' A second flag marks years before 2015, so 2014 gets IsIcpVoor2014 False and
        ' IsIcpVoor2015 True.
        IsIcpVoor2015 = False
        If _opgaafYear < 2015 Then
            IsIcpVoor2015 = True
        End If

        ' instelling van Instancexsd moet
        If _opgaafYear = 2011 Then
            sInstanceXsd = sInstanceXsd_2011
        ElseIf _opgaafYear = 2012 Then
            sInstanceXsd = sInstanceXsd_2012
        ElseIf _opgaafYear = 2013 Then
            sInstanceXsd = sInstanceXsd_2013
        ElseIf _opgaafYear = 2014 Then
            sInstanceXsd = sInstanceXsd_2014
        ElseIf _opgaafYear = 2015 Then
            sInstanceXsd = sInstanceXsd_2015
        ElseIf _opgaafYear = 2016 Then
            sInstanceXsd = sInstanceXsd_2016
        ElseIf _opgaafYear = 2017 Then
            sInstanceXsd = sInstanceXsd_2017
        ElseIf _opgaafYear = 2018 Then
            sInstanceXsd = sInstanceXsd_2018
        ElseIf _opgaafYear = 2019 Then
            sInstanceXsd = sInstanceXsd_2019
        ElseIf _opgaafYear = 2020 Then
            sInstanceXsd = sInstanceXsd_2020
        ElseIf _opgaafYear = 2021 Then
            sInstanceXsd = sInstanceXsd_2021
        ElseIf _opgaafYear = 2022 Then
            sInstanceXsd = sInstanceXsd_2022
        ElseIf _opgaafYear = 2023 Then
            sInstanceXsd = sInstanceXsd_2023
        ElseIf _opgaafYear = 2024 Then
            sInstanceXsd = sInstanceXsd_2024
        ElseIf _opgaafYear = 2025 Then
            sInstanceXsd = sInstanceXsd_2025
        ElseIf _opgaafYear = 2026 Then
            sInstanceXsd = sInstanceXsd_2026
        Else
            sInstanceXsd = ""
        End If

        Me.Title = "SBR Opgaaf ICP " & _opgaafYear
        pmWindowHeader.Title = "Opgaaf ICP " & _opgaafYear
        txtInfoOverzichtOpgaven.Text = pub_sBedrijfsNaam

        ' The correction-year list depends on the declaration year, so it is rebuilt after every
        ' year change.
        Call VulComboCorrectiePeriodeJaren()

    End Sub

    Private Sub VulComboJaren()

        Dim dtmVandaag As Date = Today
        ' Lists years in descending order from next year down to 2012; in year Y this gives
        ' Y+1-2012+1 items, with the newest year at the top.
        For i As Integer = dtmVandaag.Year + 1 To 2012 Step -1
            Dim cbi As ComboBoxItem = New ComboBoxItem()
            cbi.Content = i.ToString
            cmbAnderJaar.Items.Add(cbi)
        Next
    End Sub

    Private Sub VulComboCorrectiePeriodeJaren()

        ' Cleared first because this runs on every year change; otherwise the years would be added
        ' again.
        cmbPopupCorrectiePeriodeJaar.Items.Clear()
        ' Correction periods can go back to 2005; with a declaration year of 2014 this adds 10
        ' items, 2014 down to 2005.
        For i As Integer = _opgaafYear To 2005 Step -1
            Dim cbi As ComboBoxItem = New ComboBoxItem()
            cbi.Content = i.ToString
            cmbPopupCorrectiePeriodeJaar.Items.Add(cbi)
        Next

    End Sub

    Private Sub InitLandCodesDataTypenEnElementen()

        'Landcodes
        Dim ds As New DataSet
        ds.DataSetName = "Landen"

        ' The country codes are read with a schema inferred from the XML; the "Land" element
        ' becomes the table.
        Dim sLandCodesEmbeddedResource As Stream = GetType(LandCodesWindow).Assembly.GetManifestResourceStream("FenriRaOmzetbelasting.Landen.xml")
        ds.ReadXml(sLandCodesEmbeddedResource)
        PMdtLandCodes = ds.Tables("Land")

        ' DataTypen
        Dim dsDataTypen As New DataSet
        dsDataTypen.DataSetName = "DataTypen"
        ' aanmaak kolomnamen, zorgt voor mooie sortering bij weergave
        PMdtDataTypen.Columns.Add("ID")
        PMdtDataTypen.Columns.Add("Type")
        PMdtDataTypen.Columns.Add("Lengte")
        PMdtDataTypen.Columns.Add("LengteVerplicht")
        PMdtDataTypen.Columns.Add("Alfabetisch")
        PMdtDataTypen.Columns.Add("Decimalen")
        PMdtDataTypen.Columns.Add("StringFormat")
        PMdtDataTypen.Columns.Add("Positief")
        PMdtDataTypen.Columns.Add("Negatief")
        PMdtDataTypen.Columns.Add("Min")
        PMdtDataTypen.Columns.Add("Max")
        PMdtDataTypen.Columns.Add("Min2")
        PMdtDataTypen.Columns.Add("ToegestaneWaarden")
        'uitzonderingen op String als datatype, andere datatype en default onwaar afwisselend
        For Each col As DataColumn In PMdtDataTypen.Columns
            ' The four flag columns become Boolean with default False, so a data type whose XML
            ' leaves a flag out is read as False; every other column stays String.
            If col.ColumnName = "LengteVerplicht" Or col.ColumnName = "Alfabetisch" Or col.ColumnName = "Positief" Or
                col.ColumnName = "Negatief" Then
                col.DataType = GetType(Boolean)
                col.DefaultValue = False
            Else
                col.DataType = GetType(String)
            End If
        Next
        ' met behulp van xml resources
        Dim sDataTypenEmbeddedResource As Stream = GetType(VatReturnWindow).Assembly.GetManifestResourceStream("FenriRaOmzetbelasting.DataTypen.xml")
        ' The table name must match the repeating XML element, so ReadXml fills this predefined
        ' table rather than creating a new one.
        PMdtDataTypen.TableName = "DataType"
        dsDataTypen.Tables.Add(PMdtDataTypen)
        dsDataTypen.ReadXml(sDataTypenEmbeddedResource)
        PMdtDataTypen = dsDataTypen.Tables("DataType")

        ' ElementenICP
        Dim dsElementen As New DataSet
        dsElementen.DataSetName = "Elementen"
        ' met behulp van xml resources
        Dim sElementenEmbeddedResource As Stream = GetType(VatReturnWindow).Assembly.GetManifestResourceStream("FenriRaOmzetbelasting.ElementenICP.xml")
        dsElementen.ReadXml(sElementenEmbeddedResource)
        PMdtElementen = dsElementen.Tables("Element")

    End Sub


    Private Sub VulSbrGegevensBijOpstarten()

        Dim sSQL As String
        ' The relation must exist in both Klanten and tblNAW, because of the inner join; entity,
        ' adviser and function use left joins, so missing ones give empty fields instead of no
        ' row.
        sSQL = " SELECT Klanten.[OB-nummer] AS Omzetbelastingnummer, Klanten.[KvK-nummer] AS Kvknummer," &
               " tblEntiteiten.Entiteit, tblEntiteiten.BeconNummer, tblEntiteiten.TelefoonNummer," &
               " tblEntiteiten.Straat, tblEntiteiten.Huisnummer, tblEntiteiten.Huisnummertoevoeging, tblEntiteiten.PC, tblEntiteiten.Plaats," &
               " tblPersoneelEigen.NaamPersoneel, tblPersoneelEigen.Voorletters, tblPersoneelEigen.Tussenvoegsels, tblPersoneelEigen.Achternaam" &
               " FROM (((Klanten INNER JOIN tblNAW ON Klanten.RelatieID = tblNAW.RelatieID)" &
               " LEFT JOIN tblEntiteiten ON tblNAW.Entiteit = tblEntiteiten.ID)" &
               " LEFT JOIN tblPersoneelEigen ON Klanten.[Fiscaal adviseur] = tblPersoneelEigen.PersoonID)" &
               " LEFT JOIN tblFuncties ON tblPersoneelEigen.Functie = tblFuncties.FunctieID" &
               " WHERE tblNAW.RelatieID=" & pub_iRelatieID & ""

        Dim orData As OdbcDataReader = PMdb.GetReader(sSQL)

        Dim sOB As String = ""
        Dim sBecon As String = ""
        Dim sKvk As String = ""
        Dim sNaamPersoneel As String = ""
        Dim sVoorletter As String = ""
        Dim sTussenvoegsel As String = ""
        Dim sAchternaam As String = ""

        Try

            ' If more than one row is returned, the last row's values remain in the fields and
            ' variables.
            While orData.Read

                sOB = orData("Omzetbelastingnummer").ToString

                pub_sEntiteit = orData("Entiteit").ToString
                sBecon = orData("BeconNummer").ToString

                ' The entity's address and phone are copied to both the consultant fields and the
                ' contact fields; spaces are removed from postcodes, for example "1234 AB" becomes
                ' "1234AB".
                txtStreetNameNLConsultant.Text = orData("Straat").ToString.Trim
                txtHouseNumberNLConsultant.Text = orData("Huisnummer").ToString.Trim
                txtHouseNumberAdditionConsultant.Text = orData("Huisnummertoevoeging").ToString.Trim
                txtPostalCodeNLConsultant.Text = orData("PC").ToString.Replace(" ", "").Trim
                txtPlaceOfResidenceNLConsultant.Text = orData("Plaats").ToString.Trim
                txtTelephoneNumberContactSupplierConsultant.Text = orData("TelefoonNummer").ToString.Trim
                txtContactStreetNameNL.Text = orData("Straat").ToString.Trim
                txtContactHouseNumberNL.Text = orData("Huisnummer").ToString.Trim
                txtContactHouseNumberAddition.Text = orData("Huisnummertoevoeging").ToString.Trim
                txtContactPostalCodeNL.Text = orData("PC").ToString.Replace(" ", "").Trim
                txtContactPlaceOfResidenceNL.Text = orData("Plaats").ToString.Trim
                txtContactTelephoneNumber.Text = orData("TelefoonNummer").ToString.Trim

                sKvk = orData("Kvknummer").ToString

                sNaamPersoneel = orData("NaamPersoneel").ToString
                sVoorletter = orData("Voorletters").ToString.Trim
                sTussenvoegsel = orData("Tussenvoegsels").ToString.Trim
                sAchternaam = orData("Achternaam").ToString.Trim

            End While

        Catch ex As Exception

        End Try

        orData.Close()

        ' The VAT number is normalised by removing spaces, dots and "NL", for example "NL
        ' 1234.56.789.B01" becomes "123456789B01"; HaalRelatieID_FiscaleEenheid matches stored
        ' numbers in the same way.
        sOB = sOB.Replace(" ", "")
        sOB = sOB.Replace(".", "")
        sOB = sOB.Replace("NL", "")

        txtOpgaafOmzetbelastingnummer.Text = sOB

        sBecon = sBecon.Replace(" ", "")
        sBecon = sBecon.Replace(".", "")
        txtTaxConsultantNumber.Text = sBecon

        sKvk = sKvk.Replace(" ", "")
        sKvk = sKvk.Replace(".", "")
        txtOpgaafKvknummer.Text = sKvk

        ' Naam vanuit Personeel eigen indien geen fiscaal adviseur bekend
        If sNaamPersoneel = "" Then
            sNaamPersoneel = PMdb.GetValue("NaamPersoneel", "tblPersoneelEigen", "PersoonID=" & pub_iPersoonID, "")
            sVoorletter = PMdb.GetValue("Voorletters", "tblPersoneelEigen", "PersoonID=" & pub_iPersoonID, "")
            sTussenvoegsel = PMdb.GetValue("Tussenvoegsels", "tblPersoneelEigen", "PersoonID=" & pub_iPersoonID, "")
            sAchternaam = PMdb.GetValue("Achternaam", "tblPersoneelEigen", "PersoonID=" & pub_iPersoonID, "")
        End If

        txtNameContactSupplierConsultant.Text = sNaamPersoneel

        ' If no separate surname is stored, the full staff name is used as the surname.
        If sAchternaam = "" Then
            sAchternaam = sNaamPersoneel
        End If
        txtContactInitials.Text = sVoorletter
        txtContactPrefix.Text = sTussenvoegsel
        txtContactSurname.Text = sAchternaam


        Dim sOmzetbelastingnummerFiscaleEenheid As String
        ' Whether the client is in a fiscal unit is taken from the latest sent declaration: a
        ' non-empty fiscal-unit VAT number there turns the flag on.
        sOmzetbelastingnummerFiscaleEenheid = HaalVorigeOmzetbelastingnummerFiscaleEenheid()

        ' vanaf 20130101 vanwege BTW XBRL
        If sOmzetbelastingnummerFiscaleEenheid <> "" Then
            bFiscaleEenheid = True
        Else
            bFiscaleEenheid = False
        End If
        chkOpgaafFiscaleEenheid.IsChecked = bFiscaleEenheid
        ' This text box must be filled before the next call, because HaalRelatieID_FiscaleEenheid
        ' reads the fiscal-unit number from it.
        txtOpgaafOmzetbelastingnummerFiscaleEenheid.Text = sOmzetbelastingnummerFiscaleEenheid

        LeegmakenOfVullenAdresDeclarantFiscaleEenheid()


    End Sub

    Private Function HaalVorigeOmzetbelastingnummerFiscaleEenheid() As String

        Dim sOmzetbelastingnummerFiscaleEenheid As String = ""

        ' Only sent declarations count; sorting by send date and then ID, both descending, makes
        ' the single record returned the most recent one, even when two share a send date.
        Dim sSQL_2013 As String = "SELECT OmzetbelastingnummerFiscaleEenheid FROM tblICP " &
                         "WHERE Verzonden=1 AND RelatieID=" & pub_iRelatieID &
                         " ORDER BY DatumVerzonden DESC, ID DESC"

        Dim dataRow As DataRow = PMdb.GetRecord(sSQL_2013)
        If dataRow IsNot Nothing Then
            sOmzetbelastingnummerFiscaleEenheid = dataRow("OmzetbelastingnummerFiscaleEenheid").ToString
        End If

        Return sOmzetbelastingnummerFiscaleEenheid

    End Function

    Private Sub LeegmakenOfVullenAdresDeclarantFiscaleEenheid()

        Dim sNaam As String = ""
        Dim sHuisnummer As String = ""
        Dim sHuisnummerToevoeging As String = ""
        Dim sPostcode As String = ""
        Dim sPlaats As String = ""
        Dim sTelefoonnummer As String = ""
        Dim skvkNummer As String = ""
        Dim sLabelKvkNummer As String = ""
        Dim lRelatieID As Long = 0

        ' Vanaf 2013 ifv BTW XBRL omzetbelastingnummer fiscale eenheid, indien aanwezig in vorige opgave de gegevens vullen, anders niet
        If bFiscaleEenheid = False Then
            lRelatieID = pub_iRelatieID
            sLabelKvkNummer = "KvK-nummer"
        Else
            pub_iRelatieID_FiscaleEenheid = HaalRelatieID_FiscaleEenheid()
            lRelatieID = pub_iRelatieID_FiscaleEenheid
            sLabelKvkNummer = "KvK-nummer fiscale eenheid"
        End If

        ' A zero ID, such as an unmatched fiscal-unit number, leaves every declarant field empty,
        ' including the KvK number set earlier.
        If lRelatieID <> 0 Then

            PMfuncties.HaalAdres(PMdb, CInt(lRelatieID), 1, sNaam, sHuisnummer, sHuisnummerToevoeging, sPostcode, sPlaats,
                                "", "", "", False, "") ' lRelatieID inlezen, linkeninfo niet nodig
            sTelefoonnummer = PMdb.GetValue("TelNr", "tblNAW", "RelatieID=" & lRelatieID, "").ToString
            sTelefoonnummer = sTelefoonnummer.Replace(" ", "")
            skvkNummer = PMdb.GetValue("[KvK-nummer]", "Klanten", "RelatieID=" & lRelatieID, "").ToString
            skvkNummer = skvkNummer.Replace(" ", "")
            skvkNummer = skvkNummer.Replace(".", "")
        End If

        txtStreetNameNLDeclarant.Text = sNaam
        txtHouseNumberNLDeclarant.Text = sHuisnummer
        txtHouseNumberAdditionDeclarant.Text = sHuisnummerToevoeging
        txtPostalCodeNLDeclarant.Text = sPostcode.Replace(" ", "")
        txtPlaceOfResidenceNLDeclarant.Text = sPlaats
        txtTelephoneNumberContactSupplierDeclarant.Text = sTelefoonnummer
        ' This overwrites the KvK number filled from the first query, so in a fiscal unit it shows
        ' the unit's KvK number, and the label changes to match.
        txtOpgaafKvknummer.Text = skvkNummer
        txtInfoOpgaafKvknummer.Text = sLabelKvkNummer

    End Sub

    Private Function HaalRelatieID_FiscaleEenheid() As Long

        Dim lRelatieID As Long = 0
        Dim sOBFiscaleEenheid As String = txtOpgaafOmzetbelastingnummerFiscaleEenheid.Text

        Try
            ' Stored VAT numbers are normalised in SQL the same way as in
            ' VulSbrGegevensBijOpstarten, so "NL1234.56.789B01" matches an entered "123456789B01";
            ' single quotes in the input are doubled to keep the SQL literal intact.
            lRelatieID = CLng(PMdb.GetValue("RelatieID", "Klanten",
                  "REPLACE(REPLACE(REPLACE([OB-nummer],'.',''),' ',''),'NL','') = '" &
                  sOBFiscaleEenheid.Replace("'", "''") & "'", 0))
        Catch ex As Exception

        End Try

        ' Returns 0 when no client matches or when the lookup or conversion throws.
        Return lRelatieID

    End Function

    Private Sub Menu_MouseEnter(sender As Object, e As MouseEventArgs)

        Dim bIsEnabled As Boolean = True

        If iActieveOpgaaf = 0 Then
            bIsEnabled = False
        End If

        ' The report items need a selected declaration, so they are enabled each time the mouse
        ' enters the menu.
        mnuOverzichtHuidigeRegel.IsEnabled = bIsEnabled
        mnuOverzichtHuidigeRegelMetAkkoord.IsEnabled = bIsEnabled

    End Sub

    Private Sub mnuOpslaan_Click(sender As Object, e As RoutedEventArgs)
        Call OpslaanIndienNodig()
    End Sub

    Private Sub mnuOverzichtHuidigeRegel_Click(sender As Object, e As RoutedEventArgs)
        Call OpenrapportHuidig(False)
    End Sub

    Private Sub mnuOverzichtHuidigeRegelMetAkkoord_Click(sender As Object, e As RoutedEventArgs)
        Call OpenrapportHuidig(True)
    End Sub

End Class
