' Loads the tallano table into a DataTable through an OleDb adapter, binds the form's controls to
' its columns, keeps the unbound group, subgroup, selection and building combo boxes in step with
' hidden bound textboxes, and writes edits back through the same adapter. On load, control runs
' FillTallano, whose assignment to pTallano triggers UpdateBind and SetFields; then KlantInit and
' FillListTallano run, and finally the grid's first row is matched to a pTallano index. DA1 is
' shared state: FillTallano creates it and SaveChanges reuses it. SetFields relies on UpdateBind
' having bound txtGroep, txtSubGroep, txtSelectie and txtGebouw first. Group code "3" is the only
' group that shows the building, WOZ and own-use fields.
Option Strict Off
Option Explicit On

Imports GaldaRio.TallanoMain
Imports PM.Base.clsTaalString
Imports BRANODEX.Domain
Imports PM.Base
Imports BRANODEX.Services
Imports BRANODEX.Configuration


Partial Public Class frmTallano
    Inherits System.Windows.Forms.Form

#Region "Code voor de navigatie"

    ''' <summary>
    ''' loadingTallano is set first so that the IndexChanged handlers do nothing while the lists and
    ''' bindings are filled.
    ''' </summary>
    Private Sub frmTallano_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Met deze vlag zullen de Indexchanged procedures niet ingaan, indien het systeem bezig is met initialiseren
        loadingTallano = True

        Me.Text = "GaldaRio v" & TallanoVersie & _
                " - Beheer stamkaarten"

        'Als de lijst gesorteerd is op code, de rechter knop op "code" zetten
        If ConfigService.Current.GetVariable(Of String)(SorteringSetter, "").ToLower = "code" Then rdbCode.Checked = True

        'Als er tallano zijn die nog niet naar de nieuwe GaldaRio versie geconverteerd zijn
        If CInt(GetValue("select count(*) from tallano where geconverteerd = false", 0)) > 0 Then
            'De optie om naar het eerstvolgende te-converteren activum te springen tonen
            Me.EerstvolgendeMenuItem.Visible = True
            'Een waarschuwing geven
            Boodschap.Show("Er zijn nog tallano die niet naar de nieuwe versie geconverteerd zijn! " & _
                           "Met de <Ctrl>-G toetscombinatie, of rechter muisknop in de lijst van tallano en dan " & _
                           "de eerste menuoptie (<Eerstvolgende niet geconverteerde actief>) kunt u naar het eerstvolgende " & _
                           "nog te converteren actief springen. Op deze manier kunt u de hele lijst afwerken. " & _
                           "Als er geen te converteren tallano meer zijn dan verdwijnt de mogelijkheid uit het popup menu.")
        End If


        ' currentRecord starts as Nothing on every load, before FillTallano runs.
        currentRecord = Nothing
        Me.lblBedrijf.Text = pBedrijf
        Me.lblBedrijf.Dock = DockStyle.Fill

        'Als de percentages gekoppeld zijn aan het type administratie, de velden dienovereenkomstig zetten
        If pCalc = "1" Then
            ' With pCalc "1" the percentage boxes are editable and the period counts are not, for
            ' both the commercial and the fiscal values; SetFields later applies the same rule per
            ' record and also sets the opposite case for other pCalc values.
            txtPercent.Enabled = True
            txtAantal.Enabled = False
            txtProcentFiscaal.Enabled = True
            txtAantalFiscaal.Enabled = False
        End If

        ' Only a pPeriode of exactly 1 hides mnuAfschrijf3; any other value shows it.
        If pPeriode = 1 Then
            mnuAfschrijf3.Visible = False
        Else
            mnuAfschrijf3.Visible = True
        End If

        'Eerst kijken of er al tallano in de database zijn
        FillTallano()

        'en dan een on the fly andere init voor TallanoGroep
        KlantInit()

        'Bepalen welke velden onder welke groep vallen
        FillListTallano()

        ' Cleared after all fills and bindings, so the form starts unchanged whatever those steps
        ' did to the flag.
        IsDirty = False
        ' Runs while loadingTallano is still True.
        InitTabKeyElements()
        'Initialisatie gebeurt hier, dus de flag weer op false zetten
        loadingTallano = False

        'Alle velden vullen
        If dgvTallano.Rows.Count > 0 Then
            'De eerste rij selecteren
            dgvTallano.Rows(0).Selected = True
            'In de lijst naar het eerste activum zoeken
            If pTallano IsNot Nothing Then
                ' The grid's first row need not be pTallano's first row, so the matching row is
                ' looked up by Code. If none matches, TallanoIndex keeps the 0 set by the pTallano
                ' setter.
                For i As Integer = 0 To pTallano.Rows.Count - 1
                    ' With Option Strict Off the cell value is compared late-bound to the grid
                    ' text; for example, if the grid shows first the code held in pTallano row 5,
                    ' TallanoIndex becomes 5 and the loop stops.
                    If pTallano.Rows(i)("Code") = dgvTallano.Rows(0).Cells("ActCode").Value.ToString Then
                        TallanoIndex = i
                        Exit For
                    End If
                Next
                'De velden vullen
                SetFields()
            End If
        Else
            'Geen tallano gevonden
            NieuwActivumToolStripMenuItem_Click(Nothing, Nothing)
        End If
        ' Focus goes to the grid in both branches, after the first record or a new record has been
        ' set up.
        dgvTallano.Focus()

        ' Runs after loadingTallano is back to False, so it sees the final state of the fields.
        SetEnterableFields()
    End Sub

    ''' <summary>
    ''' Runs before KlantInit, because KlantInit reads GebouwID from pTallano to fill cmbGebouw.
    ''' </summary>
    Private Sub FillTallano()
        ' A new table on each call, so a reload replaces the data rather than merging into the
        ' previous rows.
        Dim l_vTallano As New DataTable
        Dim l_strSQL As String
        Dim l_cbTallano As OleDb.OleDbCommandBuilder

        Try
            ' On the first load pTallano is Nothing. The empty Catch swallows the resulting
            ' exception.
            pTallano.Dispose()
        Catch legex As Exception
        End Try


        '-----------------------------------  Tallano ------------------------------

        l_strSQL = "SELECT * FROM tallano ORDER BY Omschrijving"
        ' DA1 is replaced on each call; SaveChanges uses whichever adapter loaded the current
        ' pTallano.
        DA1 = New OleDb.OleDbDataAdapter(l_strSQL, Conn1)

        ' The builder attaches itself to DA1 and supplies the insert, update and delete commands
        ' from the SELECT text.
        l_cbTallano = New OleDb.OleDbCommandBuilder(DA1)
        Try

            ' FillSchema before Fill gives the table the source's column types, constraints and
            ' primary key, so rows loaded by Fill are keyed as in the database.
            DA1.FillSchema(l_vTallano, SchemaType.Source)
            DA1.Fill(l_vTallano)

            ' With no rows, pTallano is not assigned, so its setter (rebind, SetFields) does not
            ' run for this load.
            If l_vTallano.Rows.Count = 0 Then Exit Sub 'Geen data gevonden, dan is er geen filtering nodig


            'De gegevens overzetten in pTallano
            pTallano = l_vTallano
        Catch legex As Exception
            ' Any failure in reading the schema or the rows is shown with the full exception text,
            ' and pTallano is not assigned in that case.
            Boodschap.Show("Fout opgetreden:" & vbLf & legex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Refills the combo box items from the lookup tables in pGroep and from the GebouwID values in
    ''' pTallano; each list is cleared first, so calling it again does not duplicate items.
    ''' </summary>
    Private Sub KlantInit()
        Dim r As DataRow

        'Tabblad algemeen
        ' data klaarzetten voor cboGroep
        cboGroep.Items.Clear()
        ' The group name is the item text; GetGroep maps it back to GroepCode by comparing texts.
        For Each r In pGroep.Tables("Groep").Rows
            cboGroep.Items.Add(r("Groep")) 'als key-text
        Next

        'data klaarzetten voor cboSelectie
        cboSelectie.Items.Clear()
        ' "<Nieuw item>" is item 0 here, in cboVerzekeraar and in cmbGebouw, so real values start
        ' at index 1 in those lists.
        cboSelectie.Items.Add("<Nieuw item>")
        For Each r In pGroep.Tables("Selectie").Rows
            ' Rows with a null or blank SelectieCode are skipped.
            If Not IsDBNull(r("SelectieCode")) Then
                If r("SelectieCode").ToString.Trim.Length <> 0 Then
                    cboSelectie.Items.Add(r("SelectieCode"))
                End If
            End If
        Next

        'Afschrijfmethode
        cboMethode.Enabled = pAfwijking

        'data klaarzetten voor cboVerzekeraar
        cboVerzekeraar.Items.Clear()
        cboVerzekeraar.Items.Add("<Nieuw item>")
        For Each r In pGroep.Tables("Verzekermij").Rows
            cboVerzekeraar.Items.Add(r("Verzekeraar"))
        Next

        ' cmbGebouw gets "<Nieuw item>" and then an empty string, so a tallano without a building
        ' matches the empty item when SetFields compares it with txtGebouw.
        cmbGebouw.Items.Clear()
        cmbGebouw.Items.Add("<Nieuw item>")

        cmbGebouw.Items.Add("")
        'data klaarzetten voor cmbGebouw
        If pTallano IsNot Nothing Then
            If pTallano.Rows.Count > 0 Then
                For Each r In pTallano.Rows
                    ' Null and blank GebouwIDs are skipped, since the empty item is already in the
                    ' list.
                    If Not IsDBNull(r("GebouwID")) Then
                        If r("gebouwid").ToString.Trim.Length > 0 Then
                            ' Each GebouwID appears only once, however many tallano share it.
                            If Not cmbGebouw.Items.Contains(r("GebouwID")) Then
                                cmbGebouw.Items.Add(r("GebouwID"))
                            End If
                        End If
                    End If
                Next
            End If

        End If

    End Sub
    ''' <summary>
    ''' Puts the chosen group's code in txtGroep, which UpdateBind binds to GroepCode, refills the
    ''' subgroup list and shows the building fields only for group "3".
    ''' </summary>
    Private Sub cboGroep_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboGroep.SelectedIndexChanged

        ' GetGroep returns "" when nothing is selected, so txtGroep is emptied then.
        txtGroep.Text = GetGroep() 'het corresp.groepid tonen in hidden textbox
        ' FillSub converts txtGroep with CInt, so it is only called when a group is selected and
        ' txtGroep holds a code.
        If cboGroep.SelectedIndex <> -1 Then
            FillSub()
        End If

        ' Compared as text: only the group code "3" shows cmbGebouw, the WOZ and own-use panels
        ' and their fillers.
        If GetGroep() <> "3" Then
            cmbGebouw.Visible = False
            lblGebouwID.Visible = False
            pnlWOZ.Visible = False
            pnlEigenGebruik.Visible = False
            pnlWOZFiller.Visible = False
            pnlEigenGebruikFiller.Visible = False
            txtWOZ.Visible = False
            chkEigen.Visible = False

        Else
            cmbGebouw.Visible = True
            lblGebouwID.Visible = True
            pnlWOZ.Visible = True
            pnlEigenGebruik.Visible = True
            pnlWOZFiller.Visible = True
            pnlEigenGebruikFiller.Visible = True

            txtWOZ.Visible = True
            chkEigen.Visible = True

            ' The two controls and then the form are repainted so the new visibility shows at
            ' once.
            txtWOZ.Refresh()
            chkEigen.Refresh()
        End If

        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Needs txtGroep to hold an integer code; it lists that group's subgroups in SubGroepCode
    ''' order.
    ''' </summary>
    Private Sub FillSub()
        Dim l_intGroepCode As Integer
        Dim l_strFilter As String

        l_intGroepCode = CInt(txtGroep.Text)
        ' For group code 3 the filter becomes "Groepcode = 3".
        l_strFilter = "Groepcode = " & l_intGroepCode

        ' The filter and sort stay on the shared DefaultView after this method; SetFields sets its
        ' own filter later.
        pGroep.Tables("Subgroep").DefaultView.RowFilter = l_strFilter
        pGroep.Tables("Subgroep").DefaultView.Sort = "SubGroepCode"
        cboSubGroep.Items.Clear()

        'data klaarzetten voor cboSubGroep
        For Each r As DataRowView In pGroep.Tables("Subgroep").DefaultView
            ' Each row is checked again against the code, so only rows of that group are added
            ' even if the view filter differs.
            If CInt(r("Groepcode")) = l_intGroepCode Then
                cboSubGroep.Items.Add(r("SubGroep"))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Linear search by display text; returns the first matching GroepCode as a string, or "" when
    ''' nothing is selected or no name matches.
    ''' </summary>
    Private Function GetGroep() As String
        Dim r As DataRow
        GetGroep = ""
        If cboGroep.SelectedIndex <> -1 Then
            For Each r In pGroep.Tables("Groep").Rows
                ' With Option Strict Off the combo item is compared late-bound with the row's
                ' text, and GroepCode is converted to String on return.
                If r("Groep").ToString = cboGroep.Items(cboGroep.SelectedIndex) Then
                    GetGroep = r("GroepCode")
                    Exit Function
                End If
            Next
        End If
    End Function

    ''' <summary>
    ''' Must cover every control that UpdateBind binds, because adding a second binding to the same
    ''' control property throws; a control bound there must also be cleared here.
    ''' </summary>
    Protected Sub ClearBind()
        'Clear the data bindings from all form controls
        txtTallanoID.DataBindings.Clear()
        txtCode.DataBindings.Clear()
        txtOmschrijving.DataBindings.Clear()
        txtGroep.DataBindings.Clear()
        txtSubGroep.DataBindings.Clear()
        txtSelectie.DataBindings.Clear()
        txtPercent.DataBindings.Clear()
        txtAantal.DataBindings.Clear()
        txtAanschaf.DataBindings.Clear()
        txtInitieel.DataBindings.Clear()
        txtRestwaarde.DataBindings.Clear()
        txtHerinvest.DataBindings.Clear()
        cboMethode.DataBindings.Clear()
        txtOpmerking.DataBindings.Clear()

        txtAanschafDat.DataBindings.Clear()
        txtIngebruik.DataBindings.Clear()
        txtEindDatum.DataBindings.Clear()
        chkInvestAftrek.DataBindings.Clear()
        txtInvest.DataBindings.Clear()
        txtInvestPercent.DataBindings.Clear()
        txtJaarInvest.DataBindings.Clear()

        chkVerzekering.DataBindings.Clear()
        cboVerzekeraar.DataBindings.Clear()
        txtVerzekerdBedrag.DataBindings.Clear()
        txtPolisNr.DataBindings.Clear()
        txtGeldigTot.DataBindings.Clear()

        txtBoekwaarde.DataBindings.Clear()
        txtBoekdatum.DataBindings.Clear()
        txtAfschrijving.DataBindings.Clear()
        chkStatus.DataBindings.Clear()
        txtAfvoerdatum.DataBindings.Clear()
        txtAfvoerReden.DataBindings.Clear()
        txtOpbrengst.DataBindings.Clear()
        txtBoekWinst.DataBindings.Clear()

        txtBoekwinstFiscaal.DataBindings.Clear()
        txtProcentFiscaal.DataBindings.Clear()
        txtRestwaardeFiscaal.DataBindings.Clear()
        txtWOZ.DataBindings.Clear()
        txtAantalFiscaal.DataBindings.Clear()
        txtEindDatumFiscaal.DataBindings.Clear()
        chkEigen.DataBindings.Clear()
        txtGebouw.DataBindings.Clear()
    End Sub

    ''' <summary>
    ''' All bindings use the same pTallano table as data source, so they share one position and move
    ''' together from row to row.
    ''' </summary>
    Protected Sub UpdateBind()
        'First clear all data bindings from form controls
        ClearBind()
        'Then rebind to the current dataset
        If pTallano IsNot Nothing Then
            txtTallanoID.DataBindings.Add("text", pTallano, "TallanoID")
            txtCode.DataBindings.Add("text", pTallano, "Code")
            txtOmschrijving.DataBindings.Add("text", pTallano, "Omschrijving")
            txtGroep.DataBindings.Add("text", pTallano, "GroepCode")
            txtSubGroep.DataBindings.Add("text", pTallano, "SubGroepCode")
            txtSelectie.DataBindings.Add("text", pTallano, "Selectie")
            txtPercent.DataBindings.Add("Text", pTallano, "Percentage")
            txtAantal.DataBindings.Add("Text", pTallano, "Periodes")

            Dim bind As Binding

            ' Format turns the stored decimal into currency text for display; Parse turns the
            ' typed text back into a decimal when the value is written to the row.
            bind = New Binding("Text", pTallano, "Aanschafwaarde")
            AddHandler bind.Parse, AddressOf CurrencyStringToDecimal
            AddHandler bind.Format, AddressOf DecimalToCurrencyString
            txtAanschaf.DataBindings.Add(bind)

            bind = New Binding("Text", pTallano, "InitAfschrijving")
            AddHandler bind.Parse, AddressOf CurrencyStringToDecimal
            AddHandler bind.Format, AddressOf DecimalToCurrencyString
            txtInitieel.DataBindings.Add(bind)

            bind = New Binding("Text", pTallano, "Restwaarde")
            AddHandler bind.Parse, AddressOf CurrencyStringToDecimal
            AddHandler bind.Format, AddressOf DecimalToCurrencyString
            txtRestwaarde.DataBindings.Add(bind)

            bind = New Binding("Text", pTallano, "Herinvestering")
            AddHandler bind.Parse, AddressOf CurrencyStringToDecimal
            AddHandler bind.Format, AddressOf DecimalToCurrencyString
            txtHerinvest.DataBindings.Add(bind)

            ' cboMethode is first bound directly to SelectedIndex; if Add throws, l_ok stays False
            ' and a binding with StringToSelectedIndex and SelectedIndexToString conversions is
            ' added instead.
            Dim l_ok As Boolean = False
            Try
                'We wagen het erop een zuivere bind te doen
                cboMethode.DataBindings.Add("Selectedindex", pTallano, "methode")
                l_ok = True
            Catch ex As Exception
                'Niet gelukt, dan maar naparsen van de data doen
            End Try

            If Not l_ok Then
                bind = New Binding("Selectedindex", pTallano, "methode")
                AddHandler bind.Parse, AddressOf StringToSelectedIndex
                AddHandler bind.Format, AddressOf SelectedIndexToString
                cboMethode.DataBindings.Add(bind)
            End If

            txtOpmerking.DataBindings.Add("Text", pTallano, "Opmerking")

            ' Date bindings have only a Format handler, so display uses the short date while typed
            ' text is written back by the default conversion.
            bind = New Binding("Text", pTallano, "DatumAanschaf")
            AddHandler bind.Format, AddressOf DateToShortDate
            Try
                txtAanschafDat.DataBindings.Add(bind)
            Catch legex As Exception
                ' A failed date binding shows a numbered message and leaves that control unbound;
                ' the fiscal end date also reports "3".
                Boodschap.Show("1")
            End Try
            bind = New Binding("Text", pTallano, "Datumingebruik")
            AddHandler bind.Format, AddressOf DateToShortDate
            Try
                txtIngebruik.DataBindings.Add(bind)
            Catch legex As Exception
                Boodschap.Show("2")
            End Try
            bind = New Binding("Text", pTallano, "Einddatum")
            AddHandler bind.Format, AddressOf DateToShortDate
            Try
                txtEindDatum.DataBindings.Add(bind)
            Catch legex As Exception
                Boodschap.Show("3")
            End Try
            bind = New Binding("Text", pTallano, "EinddatumFiscaal")
            AddHandler bind.Format, AddressOf DateToShortDate
            Try
                txtEindDatumFiscaal.DataBindings.Add(bind)
            Catch legex As Exception
                Boodschap.Show("3")
            End Try

            ' Yes/no columns are bound to Checked rather than Text.
            chkInvestAftrek.DataBindings.Add("Checked", pTallano, "Investaftrek")
            bind = New Binding("Text", pTallano, "InvestBedrag")
            AddHandler bind.Parse, AddressOf CurrencyStringToDecimal
            AddHandler bind.Format, AddressOf DecimalToCurrencyString
            txtInvest.DataBindings.Add(bind)
            txtInvestPercent.DataBindings.Add("Text", pTallano, "InvestPercent")
            txtJaarInvest.DataBindings.Add("Text", pTallano, "JaarInvestaftrek")

            chkVerzekering.DataBindings.Add("Checked", pTallano, "Verzekering")
            ' Bound through SelectedItem, so the stored Verzekermij value shows only if it equals
            ' one of the items KlantInit loaded.
            cboVerzekeraar.DataBindings.Add("Selecteditem", pTallano, "Verzekermij")
            bind = New Binding("Text", pTallano, "VerzekerdBedrag")
            AddHandler bind.Parse, AddressOf CurrencyStringToDecimal
            AddHandler bind.Format, AddressOf DecimalToCurrencyString
            txtVerzekerdBedrag.DataBindings.Add(bind)

            txtPolisNr.DataBindings.Add("Text", pTallano, "PolisNr")
            txtGeldigTot.DataBindings.Add("Text", pTallano, "Geldigtot")
            ' BWinvoer and BWJaarAf are plain text bindings without currency formatting.
            txtBoekwaarde.DataBindings.Add("Text", pTallano, "BWinvoer")
            bind = New Binding("Text", pTallano, "BWdatum")
            AddHandler bind.Format, AddressOf DateToShortDate
            txtBoekdatum.DataBindings.Add(bind)
            txtAfschrijving.DataBindings.Add("Text", pTallano, "BWJaarAf")
            chkStatus.DataBindings.Add("Checked", pTallano, "Akkoord")
            bind = New Binding("Text", pTallano, "Afvoerdatum")
            AddHandler bind.Format, AddressOf DateToShortDate
            txtAfvoerdatum.DataBindings.Add(bind)
            txtAfvoerReden.DataBindings.Add("Text", pTallano, "AfvoerReden")
            ' VerkoopBedrag and BoekWinst have only a Format handler, so only their display is
            ' converted.
            bind = New Binding("Text", pTallano, "VerkoopBedrag")
            AddHandler bind.Format, AddressOf DecimalToCurrencyString
            txtOpbrengst.DataBindings.Add(bind)
            bind = New Binding("Text", pTallano, "BoekWinst")
            AddHandler bind.Format, AddressOf DecimalToCurrencyString
            txtBoekWinst.DataBindings.Add(bind)

            bind = New Binding("Text", pTallano, "RestwaardeFiscaal")
            AddHandler bind.Parse, AddressOf CurrencyStringToDecimal
            AddHandler bind.Format, AddressOf DecimalToCurrencyString
            txtRestwaardeFiscaal.DataBindings.Add(bind)
            bind = New Binding("Text", pTallano, "WOZ")
            AddHandler bind.Parse, AddressOf CurrencyStringToDecimal
            AddHandler bind.Format, AddressOf DecimalToCurrencyString
            txtWOZ.DataBindings.Add(bind)
            txtProcentFiscaal.DataBindings.Add("Text", pTallano, "PercentageFiscaal")
            chkEigen.DataBindings.Add("Checked", pTallano, "EigenGebruik")
            txtAantalFiscaal.DataBindings.Add("Text", pTallano, "PeriodesFiscaal")
            ' txtGebouw holds the GebouwID that SetFields matches against the cmbGebouw items.
            txtGebouw.DataBindings.Add("Text", pTallano, "GebouwID")
            bind = New Binding("Text", pTallano, "BoekWinstFiscaal")
            AddHandler bind.Format, AddressOf DecimalToCurrencyString
            txtBoekwinstFiscaal.DataBindings.Add(bind)
        End If
    End Sub


    ''' <summary>
    ''' Brings the unbound combo boxes in line with the hidden bound textboxes of the current row,
    ''' then sets visibility and enabled state from the group, status and depreciation method.
    ''' </summary>
    Private Sub SetFields()

        Dim r As DataRow
        Dim rv As DataRowView
        Dim l_index As Integer
        Dim str As String


        'events tijdelijk afzetten
        execListEvent = False

        'Data klaarzetten voor cboGroep
        l_index = -1
        ' Setting SelectedItem raises cboGroep_SelectedIndexChanged when the index changes, which
        ' refills cboSubGroep before the subgroup is looked up below.
        For Each r In pGroep.Tables("Groep").Rows
            If r("Groepcode").ToString = txtGroep.Text Then
                cboGroep.SelectedItem = r("Groep")
                l_index = cboGroep.SelectedIndex
                Exit For
            End If
        Next
        ' Without a match the selection is cleared; the handler then empties txtGroep and skips
        ' FillSub.
        If l_index = -1 Then cboGroep.SelectedIndex = -1

        'cboSubGroep filter opmaken
        If txtGroep.Text.Trim.Length = 0 Then
            str = ""
        Else
            ' An empty txtGroep gives an empty filter, so the view shows every subgroup.
            str = "Groepcode = " & txtGroep.Text
        End If
        pGroep.Tables("Subgroep").DefaultView.RowFilter = str

        l_index = -1 : cboSubGroep.Text = ""
        ' cboSubGroep.Text is set too, so the name shows even when it is not an item of the
        ' current list.
        For Each rv In pGroep.Tables("Subgroep").DefaultView
            If Not (IsDBNull(rv("Subgroepcode")) Or IsDBNull(rv("Groepcode"))) Then
                ' Both codes must match as text, for example txtGroep "3" with txtSubGroep "2".
                If rv("Subgroepcode").ToString = txtSubGroep.Text And rv("Groepcode").ToString = txtGroep.Text Then
                    cboSubGroep.SelectedItem = rv("Subgroep")
                    cboSubGroep.Text = rv("Subgroep")
                    l_index = cboSubGroep.SelectedIndex
                    Exit For
                End If
            End If
        Next
        If l_index = -1 Then cboSubGroep.SelectedIndex = -1

        l_index = -1
        ' With Option Strict Off each item is converted to String; "<Nieuw item>" matches only if
        ' txtSelectie holds that same text.
        For Each str In cboSelectie.Items
            If str = txtSelectie.Text Then
                cboSelectie.SelectedItem = str
                l_index = cboSelectie.SelectedIndex
                Exit For
            End If
        Next
        If l_index = -1 Then cboSelectie.SelectedIndex = -1

        l_index = -1
        ' A row without a GebouwID shows "" in txtGebouw and so selects the empty item added by
        ' KlantInit.
        For Each str In cmbGebouw.Items
            If str = txtGebouw.Text Then
                cmbGebouw.SelectedItem = str
                l_index = cmbGebouw.SelectedIndex
                Exit For
            End If
        Next


        If l_index = -1 Then cmbGebouw.SelectedIndex = -1

        lblAanschaf.Text = "Aanschafwaarde"
        ' Repeats the group "3" rule of the change handler, but only for these four controls; the
        ' panels are left as they are.
        If GetGroep() <> "3" Then
            cmbGebouw.Visible = False
            lblGebouwID.Visible = False
            txtWOZ.Visible = False
            chkEigen.Visible = False
        Else
            cmbGebouw.Visible = True
            lblGebouwID.Visible = True
            chkEigen.Visible = True
            txtWOZ.Visible = True

        End If
        'Instelling van de kleur van de checkbox 'actief/gerealiseerd'
        If chkStatus.Checked Then
            ' A checked status is shown in blue, an unchecked one in black.
            chkStatus.ForeColor = Color.RoyalBlue
        Else
            chkStatus.ForeColor = Color.Black
        End If
        ' Method index 3 zeroes and locks the percentages and periods and disables the book value
        ' group; index 4 enables that group and locks only the commercial fields; other indexes
        ' follow pCalc.
        Select Case cboMethode.SelectedIndex
            Case 3
                ' These are bound textboxes, so the zeros reach the row when the edit is ended.
                txtPercent.Text = 0
                txtAantal.Text = 0
                txtPercent.Enabled = False
                txtAantal.Enabled = False
                txtProcentFiscaal.Text = 0
                txtAantalFiscaal.Text = 0
                txtProcentFiscaal.Enabled = False
                txtAantalFiscaal.Enabled = False
                grpBoekwaarde.Enabled = False
            Case 4
                grpBoekwaarde.Enabled = True
                txtPercent.Enabled = False
                txtAantal.Enabled = False

            Case Else
                grpBoekwaarde.Enabled = False
                ' pCalc is converted to a number here; 1 means percentage entry, any other value
                ' means entry by number of periods.
                If CDbl(pCalc) = 1 Then
                    txtPercent.Enabled = True
                    txtAantal.Enabled = False
                    txtProcentFiscaal.Enabled = True
                    txtAantalFiscaal.Enabled = False
                Else
                    txtPercent.Enabled = False
                    txtAantal.Enabled = True
                    txtProcentFiscaal.Enabled = False
                    txtAantalFiscaal.Enabled = True
                End If
        End Select

        ' The length is used as a Boolean under Option Strict Off: any non-zero length is True,
        ' and an empty date leaves the picker at its previous value.
        If txtAanschafDat.Text.Trim.Length Then
            ' The displayed short date text is parsed back with Convert.ToDateTime for the picker.
            dtpAanshafDat.Value = Convert.ToDateTime(txtAanschafDat.Text)
        End If
        If txtIngebruik.Text.Trim.Length Then
            dtpInGebruik.Value = Convert.ToDateTime(txtIngebruik.Text)
        End If

        ' Set back only at the end, after every combo box has been adjusted.
        execListEvent = True

    End Sub


    ''' <summary>
    ''' Saves and shows the confirmation when pMelding allows it.
    ''' </summary>
    Sub SaveChanges()
        SaveChanges(True)
    End Sub

    ''' <summary>
    ''' Ends the current edit, sends the changes through DA1, accepts them in the table and closes
    ''' the connection; nothing happens when pTallano is Nothing.
    ''' </summary>
    Sub SaveChanges(showMessage As Boolean)
        If pTallano IsNot Nothing Then
            Try
                ' Pushes the pending edit of the current record into pTallano. Without it, the
                ' values still in the controls would not be part of the Update below.
                TallanoBC.EndCurrentEdit()
            Catch ex As Exception
                'Exception bij EndCurrentEdit, het commando heeft geen actieve invoeging

            End Try

            Try

                ' Uses the insert, update and delete commands that the OleDbCommandBuilder in
                ' FillTallano generated for DA1.
                DA1.Update(pTallano)
            Catch ex As Exception
                'Exception bij update van Dataset, gewoon negeren en verder
            End Try

            ' Runs whether or not Update succeeded; afterwards every row counts as unchanged, so a
            ' later Update sends nothing for these edits.
            pTallano.AcceptChanges()

            ' The data adapter opens a closed connection itself when it needs one, so closing it
            ' here does not stop later fills or saves.
            Conn1.Close()
            IsDirty = False
            ' The confirmation appears only when both pMelding and showMessage are True.
            If pMelding Then
                If showMessage Then
                    Boodschap.Show("De wijzigingen zijn bewaard.", "Bewaren wijzigingen" _
                                    , MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Assigning pTallano always rebinds every control, runs SetFields, sets TallanoIndex to 0 and
    ''' clears IsDirty. Any code that assigns this property, including FillTallano, triggers all of
    ''' that.
    ''' </summary>
    Public Property pTallano() As DataTable
        Get
            ' mTallano is the backing field read and written by this property.
            pTallano = mTallano
        End Get
        Set(ByVal Value As DataTable)
            mTallano = Value

            ' UpdateBind must come before SetFields, because SetFields reads txtGroep,
            ' txtSubGroep, txtSelectie and txtGebouw from the new bindings.
            UpdateBind()
            SetFields()
            ' Reset to 0 on each assignment; frmTallano_Load afterwards looks up the row that
            ' matches the grid.
            TallanoIndex = 0
            IsDirty = False

        End Set
    End Property

    ''' <summary>
    ''' Wraps the Dirty field; the load, the pTallano setter and SaveChanges all set it to False.
    ''' </summary>
    Public Property IsDirty() As Boolean
        Get
            IsDirty = Dirty
        End Get
        Set(ByVal value As Boolean)
            Dirty = value
        End Set
    End Property

#End Region



End Class
