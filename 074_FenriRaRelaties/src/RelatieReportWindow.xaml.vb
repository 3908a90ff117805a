' Sets up a window for choosing relation-report filters. The constructor opens an ODBC database
' from the configured connection string and passes it to PMOnderhoud.Scripts_100301. It then fills
' nine filter combo boxes, sets the search-mode checkbox and sets the responsibility labels. Each
' VulCombo method runs one query that lists only lookup values referenced by client or relation
' rows, adds an ' Alle' row with ID 0, binds the resulting table to its combo and selects index 0.
' The pub_ string fields come in per-filter pairs of an SQL WHERE fragment and a criteria text,
' all starting empty.
Imports FenriRaRelaties.clsOnderhoud
Imports BRANODEX.Configuration
Imports System.Windows.Forms

Partial Public Class RelatieReportWindow
    Inherits System.Windows.Window

    Friend WithEvents tblRelatiesBindingSource As System.Windows.Forms.BindingSource

    'Database connectie openen
    Private PMdb As BRANODEX.DataBase = Nothing
    Private PMmisc As New BRANODEX.Miscelaneous
    Private PMfuncties As New clsFuncties
    Private PMOnderhoud As New clsOnderhoud
    Private _relationsTable As DataTable = Nothing

    ''' <summary>
    ''' Report query text and its accompanying selection summary, both empty strings at
    ''' construction.
    ''' </summary>
    Private pub_SQLreportQuery As String = ""
    Private pub_sSelectieInfo As String = ""

    ''' <summary>
    ''' Relation-type WHERE fragment and FROM clause text, kept apart from the per-filter pairs that
    ''' follow.
    ''' </summary>
    Private pub_strSQLwhereRelatietype As String = ""
    Private pub_strSQLFROMrelatie As String = ""

    Private pub_sCriteriaAlgemeen As String = ""

    ''' <summary>
    ''' From here each filter has a pair: a strSQLwhere field for its SQL condition and an sCriteria
    ''' field for its readable description, both initialised to empty strings.
    ''' </summary>
    Private pub_strSQLwhereRechtsvorm As String = ""
    Private pub_sCriteriaRechtsvorm As String = ""

    Private pub_strSQLwhereEntiteit As String = ""
    Private pub_sCriteriaEntiteit As String = ""

    Private pub_strSQLwhereBranche As String = ""
    Private pub_sCriteriaBranche As String = ""

    Private pub_strSQLwhereAccountant As String = ""
    Private pub_sCriteriaAccountant As String = ""

    Private pub_strSQLwhereClientBegeleider As String = ""
    Private pub_sCriteriaClientBegeleider As String = ""

    Private pub_strSQLwhereDeclarant As String = ""
    Private pub_sCriteriaDeclarant As String = ""

    Private pub_strSQLwhereFiscaalAdviseur As String = ""
    Private pub_sCriteriaFiscaalAdviseur As String = ""

    Private pub_strSQLwhereKvK As String = ""
    Private pub_sCriteriaKvK As String = ""

    Private pub_strSQLwhereGroep As String = ""
    Private pub_sCriteriaGroep As String = ""

    Private pub_strSQLwhereRelatieReeks As String = ""
    Private pub_sCriteriaRelatieReeks As String = ""

    Private pub_sTag As String = ""

    Public Sub New()
        InitializeComponent()

        ' The database must exist before Scripts_100301 and every combo filler run, since all of
        ' them use PMdb. InitializeComponent must come first because the fillers write to the
        ' named controls.
        PMdb = New BRANODEX.DataBase(ConfigService.Current.OdbcConnectionString)
        PMOnderhoud.Scripts_100301(PMdb)

        VulComboRechtsvormen()
        VulComboEntiteiten()
        VulComboBranches()
        VulComboAccountants()
        VulComboClientBegeleiders()
        VulComboDeclaranten()
        VulComboFiscaalAdviseurs()
        VulComboKvKs()
        VulComboKlantenGroepen()

        ' Reads the ZoekcodeOfKlantNr setting under PM-Record / frmDagRegistratie, with "Zoekcode"
        ' as the fallback value. ToString turns the typed result into the string compared below.
        Dim sOpsteltype As String = ConfigService.Current.GetVariable(Of String)(
                         "PM-Record",
                         "frmDagRegistratie",
                         "ZoekcodeOfKlantNr",
                         "Zoekcode").ToString 'zoekcode

        ' Only the text "Zoekcode" checks the search-code option; any other stored value, such as
        ' "KlantNr" or an empty string, checks chkKlantNr instead.
        If sOpsteltype = "Zoekcode" Then
            chkZoekcode.IsChecked = True
        Else
            chkKlantNr.IsChecked = True
        End If

        ' Each label is "op " plus the lowercased responsibility title from App, so a title
        ' "Accountant" gives "op accountant".
        lblAccountant.Text = "op " & App.sVerantwoordelijkheidAccountant.ToLower
        lblClientBegeleider.Text = "op " & App.sVerantwoordelijkheidClientBegeleider.ToLower
        lblDeclarant.Text = "op " & App.sVerantwoordelijkheidDeclarant.ToLower
        lblFiscaalAdviseur.Text = "op " & App.sVerantwoordelijkheidFiscaalAdviseur.ToLower

    End Sub


    ''' <summary>
    ''' The inner join limits the list to legal forms used by at least one Klanten row, plus an '
    ''' Alle' row with ID 0. The leading space sorts ' Alle' ahead of names starting with a letter
    ''' or digit, so SelectedIndex 0 lands on it.
    ''' </summary>
    Private Sub VulComboRechtsvormen()
        Dim SQL As String
        Dim cmbRechtsvormDT As New DataTable

        ' The constant row is selected over tblRechtsvormen and UNION merges its copies into one.
        ' If that table has no rows, no ' Alle' row appears at all.
        SQL = " SELECT DISTINCT tblRechtsvormen.RechtsvormID, tblRechtsvormen.Rechtsvorm" &
              " FROM tblRechtsvormen" &
              " INNER JOIN Klanten" &
              " ON tblRechtsvormen.RechtsvormID = Klanten.Rechtsvorm" &
              " UNION SELECT 0 AS RechtsvormID, ' Alle' AS Rechtsvorm" &
              " FROM tblRechtsvormen ORDER BY tblRechtsvormen.Rechtsvorm"

        ' GetData fills the table passed in, and its column names follow the select list, which
        ' the member paths below depend on.
        PMdb.GetData(SQL, cmbRechtsvormDT)

        cmbRechtsvorm.DataContext = cmbRechtsvormDT

        ' With no expression set, DataColumn.ToString gives the column name, so the combo shows
        ' Rechtsvorm and returns RechtsvormID as SelectedValue.
        cmbRechtsvorm.DisplayMemberPath = cmbRechtsvormDT.Columns("Rechtsvorm").ToString
        cmbRechtsvorm.SelectedValuePath = cmbRechtsvormDT.Columns("RechtsvormID").ToString
        cmbRechtsvorm.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Same pattern, but entities are matched against tblNAW.Entiteit rather than Klanten, so an
    ''' entity appears once any relation record uses it.
    ''' </summary>
    Private Sub VulComboEntiteiten()
        Dim SQL As String
        Dim cmbEntiteitDT As New DataTable

        SQL = " SELECT DISTINCT tblEntiteiten.ID, tblEntiteiten.Entiteit" &
               " FROM tblEntiteiten" &
               " INNER JOIN tblNAW" &
               " ON tblEntiteiten.ID = tblNAW.Entiteit" &
               " UNION SELECT 0 AS ID, ' Alle' AS Entiteit FROM tblEntiteiten" &
               " ORDER BY tblEntiteiten.Entiteit"

        PMdb.GetData(SQL, cmbEntiteitDT)

        cmbEntiteit.DataContext = cmbEntiteitDT

        cmbEntiteit.DisplayMemberPath = cmbEntiteitDT.Columns("Entiteit").ToString
        cmbEntiteit.SelectedValuePath = cmbEntiteitDT.Columns("ID").ToString
        cmbEntiteit.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Branches are limited to those referenced by Klanten.Branche, with the same ' Alle' row at ID
    ''' 0 placed first by its leading space.
    ''' </summary>
    Private Sub VulComboBranches()
        Dim SQL As String
        Dim cmbBranchDT As New DataTable

        SQL = " SELECT DISTINCT tblBranches.BranchID, tblBranches.Branche" &
              " FROM tblBranches" &
              " INNER JOIN Klanten" &
              " ON tblBranches.BranchID = Klanten.Branche" &
              " UNION SELECT 0 AS BranchID, ' Alle' AS Branche" &
              " FROM tblBranches ORDER BY tblBranches.Branche"

        PMdb.GetData(SQL, cmbBranchDT)

        cmbBranche.DataContext = cmbBranchDT

        cmbBranche.DisplayMemberPath = cmbBranchDT.Columns("Branche").ToString
        cmbBranche.SelectedValuePath = cmbBranchDT.Columns("BranchID").ToString
        cmbBranche.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Lists personnel who appear as Accountant on some Klanten row; the combo shows the
    ''' PersoneelsID code and returns PersoonID. The ' Alle' text goes in PersoneelsID, the column
    ''' that is sorted and displayed, and NaamPersoneel is left empty so the three union columns
    ''' line up.
    ''' </summary>
    Private Sub VulComboAccountants()
        Dim SQL As String
        Dim cmbPersoneelDT As New DataTable


        SQL = " SELECT DISTINCT tblPersoneelEigen.PersoonID," &
              " tblPersoneelEigen.PersoneelsID," &
              " tblPersoneelEigen.NaamPersoneel" &
              " FROM tblPersoneelEigen" &
              " INNER JOIN Klanten" &
              " ON tblPersoneelEigen.PersoonID = Klanten.Accountant" &
              " UNION SELECT 0 AS PersoonID," &
              " ' Alle' AS PersoneelsID," &
              " '' AS NaamPersoneel" &
              " FROM tblPersoneelEigen" &
              " ORDER BY tblPersoneelEigen.PersoneelsID"


        PMdb.GetData(SQL, cmbPersoneelDT)

        cmbAccountant.DataContext = cmbPersoneelDT

        cmbAccountant.DisplayMemberPath = cmbPersoneelDT.Columns("PersoneelsID").ToString
        cmbAccountant.SelectedValuePath = cmbPersoneelDT.Columns("PersoonID").ToString
        cmbAccountant.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Same as the accountant list except for the join column Klanten.[Client begeleider], which
    ''' needs brackets because its name contains a space.
    ''' </summary>
    Private Sub VulComboClientBegeleiders()
        Dim SQL As String
        Dim cmbPersoneelDT As New DataTable


        SQL = " SELECT DISTINCT tblPersoneelEigen.PersoonID," &
              " tblPersoneelEigen.PersoneelsID," &
              " tblPersoneelEigen.NaamPersoneel" &
              " FROM tblPersoneelEigen" &
              " INNER JOIN Klanten" &
              " ON tblPersoneelEigen.PersoonID = Klanten.[Client begeleider]" &
              " UNION SELECT 0 AS PersoonID," &
              " ' Alle' AS PersoneelsID," &
              " '' AS NaamPersoneel" &
              " FROM tblPersoneelEigen" &
              " ORDER BY tblPersoneelEigen.PersoneelsID"

        PMdb.GetData(SQL, cmbPersoneelDT)

        cmbClientBegeleider.DataContext = cmbPersoneelDT

        cmbClientBegeleider.DisplayMemberPath = cmbPersoneelDT.Columns("PersoneelsID").ToString
        cmbClientBegeleider.SelectedValuePath = cmbPersoneelDT.Columns("PersoonID").ToString
        cmbClientBegeleider.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Same personnel query, joined on Klanten.Declarant.
    ''' </summary>
    Private Sub VulComboDeclaranten()
        Dim SQL As String
        Dim cmbPersoneelDT As New DataTable

        SQL = " SELECT DISTINCT tblPersoneelEigen.PersoonID," &
              " tblPersoneelEigen.PersoneelsID," &
              " tblPersoneelEigen.NaamPersoneel" &
              " FROM tblPersoneelEigen" &
              " INNER JOIN Klanten" &
              " ON tblPersoneelEigen.PersoonID = Klanten.Declarant" &
              " UNION SELECT 0 AS PersoonID," &
              " ' Alle' AS PersoneelsID," &
              " '' AS NaamPersoneel" &
              " FROM tblPersoneelEigen" &
              " ORDER BY tblPersoneelEigen.PersoneelsID"

        PMdb.GetData(SQL, cmbPersoneelDT)

        cmbDeclarant.DataContext = cmbPersoneelDT

        cmbDeclarant.DisplayMemberPath = cmbPersoneelDT.Columns("PersoneelsID").ToString
        cmbDeclarant.SelectedValuePath = cmbPersoneelDT.Columns("PersoonID").ToString
        cmbDeclarant.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Same personnel query, joined on the bracketed Klanten.[Fiscaal adviseur] column.
    ''' </summary>
    Private Sub VulComboFiscaalAdviseurs()
        Dim SQL As String
        Dim cmbPersoneelDT As New DataTable

        SQL = " SELECT DISTINCT tblPersoneelEigen.PersoonID," &
              " tblPersoneelEigen.PersoneelsID," &
              " tblPersoneelEigen.NaamPersoneel" &
              " FROM tblPersoneelEigen" &
              " INNER JOIN Klanten" &
              " ON tblPersoneelEigen.PersoonID = Klanten.[Fiscaal adviseur]" &
              " UNION SELECT 0 AS PersoonID," &
              " ' Alle' AS PersoneelsID," &
              " '' AS NaamPersoneel" &
              " FROM tblPersoneelEigen" &
              " ORDER BY tblPersoneelEigen.PersoneelsID"

        PMdb.GetData(SQL, cmbPersoneelDT)

        cmbFiscaalAdviseur.DataContext = cmbPersoneelDT

        cmbFiscaalAdviseur.DisplayMemberPath = cmbPersoneelDT.Columns("PersoneelsID").ToString
        cmbFiscaalAdviseur.SelectedValuePath = cmbPersoneelDT.Columns("PersoonID").ToString
        cmbFiscaalAdviseur.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Lists relations with at least one KvK record where Vervallen = 0, showing Zoekcode and
    ''' returning RelatieID. A relation with several such records still appears once because of
    ''' DISTINCT and UNION.
    ''' </summary>
    Private Sub VulComboKvKs()
        Dim SQL As String
        Dim cmbKvKDT As New DataTable

        SQL = " SELECT DISTINCT tblKvK.RelatieID, tblNAW.Zoekcode" &
              " FROM tblNAW" &
              " INNER JOIN tblKvK" &
              " ON tblNAW.RelatieID = tblKvK.RelatieID" &
              " WHERE (tblKVK.Vervallen=0)" &
              " UNION SELECT 0 AS RelatieID, ' Alle' AS Zoekcode" &
              " FROM tblNAW" &
              " ORDER BY tblNAW.Zoekcode"


        PMdb.GetData(SQL, cmbKvKDT)

        ChamberOfCommerceComboBox.DataContext = cmbKvKDT

        ChamberOfCommerceComboBox.DisplayMemberPath = cmbKvKDT.Columns("Zoekcode").ToString
        ChamberOfCommerceComboBox.SelectedValuePath = cmbKvKDT.Columns("RelatieID").ToString
        ChamberOfCommerceComboBox.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Klanten.Groepsnaam holds the group ID rather than a name, as the join on tblGroepen.ID
    ''' shows; the combo displays the name from tblGroepen.
    ''' </summary>
    Private Sub VulComboKlantenGroepen()
        Dim SQL As String
        Dim cmbGroepenDT As New DataTable

        SQL = " SELECT DISTINCT tblGroepen.ID, tblGroepen.Groepsnaam" &
              " FROM tblGroepen" &
              " INNER JOIN Klanten" &
              " ON tblGroepen.ID=Klanten.Groepsnaam" &
              " UNION SELECT 0 AS ID, ' Alle' AS Groepsnaam" &
              " FROM tblGroepen ORDER BY tblGroepen.Groepsnaam"

        PMdb.GetData(SQL, cmbGroepenDT)

        cmbKlantenGroep.DataContext = cmbGroepenDT

        cmbKlantenGroep.DisplayMemberPath = cmbGroepenDT.Columns("Groepsnaam").ToString
        cmbKlantenGroep.SelectedValuePath = cmbGroepenDT.Columns("ID").ToString
        cmbKlantenGroep.SelectedIndex = 0
    End Sub

End Class
