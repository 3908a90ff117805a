' Builds audit-plan report previews in an embedded ReportViewer for one client and one year. When
' the window first renders, it fills three filter combo boxes from RapportPMdt and reads the
' client number. It then runs one query per instruction row to load status and note columns into
' RapportAantekeningenPMdt, so later filtering happens in memory. Any change of a combo, of the
' scope or status options, or of the selected tree item calls VulRapport. VulRapport turns the
' options into a DataTable filter expression plus a readable criteria text. The tag of the
' selected tree item then picks the table and .rdlc definition that ToonRapport binds and shows,
' after the notes reports first copy matching rows into virtualPMdt.
Imports System.Data.SqlClient
Imports System.Threading
Imports System.Data.Odbc
Imports EvvoZa.ClsTreeviewRubrieken
Imports Microsoft.Win32
Imports Microsoft.Reporting
Imports Microsoft.Reporting.WinForms
Imports System.Collections.Generic
Imports EvvoZa.winMain
Imports System.ComponentModel
Imports System.Threading.Thread
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Documents
Imports System.Windows.Input
Imports System.Windows.Media.Animation
''' <summary>
''' Expects the opener to set the public Rapport fields and fill RapportPMdt before the window
''' renders, because ContentRendered reads them straight away.
''' </summary>
Public Class ReportAuditPlanWindow
    ''' <summary>
    ''' Created in the constructor from the configured ODBC connection string; every database read
    ''' in this window goes through it.
    ''' </summary>
    Private PMdb As BRANODEX.DataBase = Nothing
    Private PMmisc As New BRANODEX.Miscelaneous
    Private ReadOnly PMFuncties As New BRANODEX.Functies
    Public parentFormRapportage As AuditPlanWindow = Nothing
    ''' <summary>
    ''' Report year, shown in every report title and copied into APJaar of each notes-report row.
    ''' </summary>
    Public iRapportJaar As Integer = 0
    Public iRapportRelatieID As Long = 0
    Public sRapportBedrijfsNaam As String = ""
    Public sRapportZoekCode As String = ""
    ''' <summary>
    ''' Overwritten in ContentRendered with the KlantNr read from Klanten for iRapportRelatieID,
    ''' then copied into each row of the notes reports.
    ''' </summary>
    Public sRapportKlantNr As String = ""
    Public sRapportGebruiker As String = ""
    ''' <summary>
    ''' Compared against UV, CT, AW and ACN in VulRapport to add a role phrase to the criteria text;
    ''' any other value adds nothing.
    ''' </summary>
    Public sRapportGebruikerStatus As String = ""
    ''' <summary>
    ''' Instruction rows supplied from outside; they must hold at least ID, DisPlayField,
    ''' RubriekSjabloon and SubRubriekID, which the combos, the filters and the per-row notes query
    ''' read by name.
    ''' </summary>
    Public RapportPMdt As New DataTable
    ''' <summary>
    ''' Filled by MaakRapportQueryInclusiefAantekeningen with one row per row the notes query
    ''' returns; its columns are created without a type, so every value is held as a string.
    ''' </summary>
    Public RapportAantekeningenPMdt As New DataTable
    ''' <summary>
    ''' Rebuilt for reports R5 and R6 from notes rows that have text; its two date columns are typed
    ''' DateTime, so sorting on DatumAantekening orders by date rather than by text.
    ''' </summary>
    Public virtualPMdt As New DataTable
    Private PMtvRubrieken As New ClsTreeviewRubrieken
    ''' <summary>
    ''' True until the tree's first SelectedItemChanged, which is consumed without building a
    ''' report.
    ''' </summary>
    Public bOpstarten As Boolean = True

    Friend WithEvents tblRubriekenBindingSource As System.Windows.Forms.BindingSource

    Public Sub New()
        InitializeComponent()
        PMdb = New BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)

        ' Every column except DisPlayField matches an alias of the notes query, and the rows are
        ' later copied into them by name, so renaming one side means renaming the other.
        RapportAantekeningenPMdt.Columns.Add("ID")
        RapportAantekeningenPMdt.Columns.Add("DisPlayField")
        RapportAantekeningenPMdt.Columns.Add("SubSubRubriekID")
        RapportAantekeningenPMdt.Columns.Add("SubSubOmschrijving")
        RapportAantekeningenPMdt.Columns.Add("SubRubriekID")
        RapportAantekeningenPMdt.Columns.Add("SubRubriekOmschrijving")
        RapportAantekeningenPMdt.Columns.Add("RubriekID")
        RapportAantekeningenPMdt.Columns.Add("RubriekOmschrijving")
        RapportAantekeningenPMdt.Columns.Add("RubriekSjabloon")
        RapportAantekeningenPMdt.Columns.Add("UitgevoerdJN")
        RapportAantekeningenPMdt.Columns.Add("GecontroleerdJN")
        RapportAantekeningenPMdt.Columns.Add("AfgewikkeldJN")
        RapportAantekeningenPMdt.Columns.Add("UitgevoerdDatum")
        RapportAantekeningenPMdt.Columns.Add("GecontroleerdDatum")
        RapportAantekeningenPMdt.Columns.Add("AfgewikkeldDatum")
        RapportAantekeningenPMdt.Columns.Add("UitgevoerdDoor")
        RapportAantekeningenPMdt.Columns.Add("GecontroleerdDoor")
        RapportAantekeningenPMdt.Columns.Add("AfgewikkeldDoor")
        RapportAantekeningenPMdt.Columns.Add("UitgevoerdCommentaar")
        RapportAantekeningenPMdt.Columns.Add("GecontroleerdCommentaar")
        RapportAantekeningenPMdt.Columns.Add("AfgewikkeldCommentaar")
        RapportAantekeningenPMdt.Columns.Add("AantekeningTekst")
        RapportAantekeningenPMdt.Columns.Add("AantekeningCategorie")
        RapportAantekeningenPMdt.Columns.Add("AantekeningDatum")
        RapportAantekeningenPMdt.Columns.Add("AantekeningDoor")
        RapportAantekeningenPMdt.Columns.Add("AantekeningAfgewikkeldJN")
        RapportAantekeningenPMdt.Columns.Add("ReactieDatum")
        RapportAantekeningenPMdt.Columns.Add("ReactieDoor")
        RapportAantekeningenPMdt.Columns.Add("ReactieTekst")

        Dim column As DataColumn

        ' These two columns are the only typed ones here; a text value assigned to them must
        ' convert to a date or the assignment throws, which VulRapport handles per row.
        column = New DataColumn("DatumAantekening")
        column.DataType = Type.GetType("System.DateTime")
        virtualPMdt.Columns.Add(column)

        column = New DataColumn("DatumReactie")
        column.DataType = Type.GetType("System.DateTime")
        virtualPMdt.Columns.Add(column)

        virtualPMdt.Columns.Add("Voltooid")
        virtualPMdt.Columns.Add("Soort")
        virtualPMdt.Columns.Add("APJaar")
        virtualPMdt.Columns.Add("WeekNr")
        virtualPMdt.Columns.Add("DoorAantekening")
        virtualPMdt.Columns.Add("ZoekCode")
        virtualPMdt.Columns.Add("BedrijfsNaam")
        virtualPMdt.Columns.Add("KlantNr")
        virtualPMdt.Columns.Add("Aantekening")
        virtualPMdt.Columns.Add("Reactie")
        virtualPMdt.Columns.Add("DoorReactie")
        virtualPMdt.Columns.Add("InstructieID")
        virtualPMdt.Columns.Add("Instructie")
        virtualPMdt.Columns.Add("SubRubriekId")
        virtualPMdt.Columns.Add("HoofdRubriekId")
        virtualPMdt.Columns.Add("RubriekSchema")

    End Sub

    ''' <summary>
    ''' Runs the startup load in a fixed order: combos from RapportPMdt, the client number, the
    ''' notes table, then the first report. This order matters because VulRapport's notes reports
    ''' read both RapportAantekeningenPMdt and sRapportKlantNr.
    ''' </summary>
    Private Sub frmRapportageAuditPlan_ContentRendered(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Maak tijdelijk even melding van wat de app doet
        Dim msgDialog As New frmMsgBox
        msgDialog.txtProcedureInfo.Text = "Bezig met ophalen van data..."
        msgDialog.txtMsg.Text = "Genereren rapportgegevens..."
        msgDialog.Show()
        PMmisc.DoEvents()
        VulKeuzeLijstjes()
        ' Reads KlantNr from Klanten for the relation id, which is appended to the condition as a
        ' bare number.
        sRapportKlantNr = PMdb.GetValue("KlantNr", "Klanten", "RelatieID=" & iRapportRelatieID & "").ToString
        MaakRapportQueryInclusiefAantekeningen()
        VulRapport()

        msgDialog.Close()
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub
    ''' <summary>
    ''' Binds each combo to its source with its SelectionChanged handler detached, so rebinding and
    ''' clearing the selection do not each trigger a report build.
    ''' </summary>
    Private Sub VulKeuzeLijstjes()
        ' Vul de ComboBoxen op tabblad 1:
        txtRapportInfo.Text = "Rapportages werkprogramma van '" & sRapportBedrijfsNaam & "' over " & iRapportJaar.ToString
        PMmisc.DoEvents()
        '****************************************************************
        ' cmbRubriekSjabloon
        ' Selecteer alleen de omschrijvingen van de hoofdrubrieken
        Dim dtRubriekSjabloon As DataTable = SelectDistinctPMdt(RapportPMdt, "RubriekSjabloon")
        ' Vul dit in de combobox

        RemoveHandler cmbRubriekSjabloon.SelectionChanged, AddressOf cmbRubriekSjabloon_SelectionChanged
        cmbRubriekSjabloon.DataContext = dtRubriekSjabloon
        ' DisplayMemberPath and SelectedValuePath take the same single column, so the shown text
        ' and the selected value are the same distinct template value.
        cmbRubriekSjabloon.DisplayMemberPath = dtRubriekSjabloon.Columns("RubriekSjabloon").ToString
        cmbRubriekSjabloon.SelectedValuePath = dtRubriekSjabloon.Columns("RubriekSjabloon").ToString
        cmbRubriekSjabloon.SelectedIndex = -1
        AddHandler cmbRubriekSjabloon.SelectionChanged, AddressOf cmbRubriekSjabloon_SelectionChanged
        '****************************************************************
        ' cmbLeadSheets
        Dim dtSubRubriekID As DataTable = SelectDistinctPMdt(RapportPMdt, "SubRubriekID")

        RemoveHandler cmbLeadSheet.SelectionChanged, AddressOf cmbLeadSheet_SelectionChanged
        cmbLeadSheet.DataContext = dtSubRubriekID
        cmbLeadSheet.DisplayMemberPath = dtSubRubriekID.Columns("SubRubriekID").ToString
        cmbLeadSheet.SelectedValuePath = dtSubRubriekID.Columns("SubRubriekID").ToString
        cmbLeadSheet.SelectedIndex = -1
        AddHandler cmbLeadSheet.SelectionChanged, AddressOf cmbLeadSheet_SelectionChanged
        '****************************************************************
        ' cmbInstructie

        Dim dtRapportPMdtTemp As DataTable = RapportPMdt.Copy
        ' Sorting a copy leaves RapportPMdt's own default view and its RowFilter untouched; the
        ' sort name differs in case from DisPlayField, which the column lookup accepts.
        dtRapportPMdtTemp.DefaultView.Sort = "DisplayField ASC"

        RemoveHandler cmbInstructie.SelectionChanged, AddressOf cmbInstructie_SelectionChanged
        cmbInstructie.DataContext = dtRapportPMdtTemp.DefaultView
        cmbInstructie.DisplayMemberPath = dtRapportPMdtTemp.Columns("DisPlayField").ToString
        ' The selected value is the instruction ID while the shown text is DisPlayField;
        ' VulRapport reads both from the selected row.
        cmbInstructie.SelectedValuePath = dtRapportPMdtTemp.Columns("ID").ToString
        AddHandler cmbInstructie.SelectionChanged, AddressOf cmbInstructie_SelectionChanged
        cmbInstructie.SelectedIndex = -1
    End Sub
    ''' <summary>
    ''' Returns a one-column table holding each distinct value of FieldName in ascending order.
    ''' Select sorts the rows first, so equal values sit next to each other and only a change from
    ''' the previous value adds a row; for example, C, A, C, B yields A, B, C. The column keeps the
    ''' source data type, and DBNull counts as a value of its own.
    ''' </summary>
    Public Function SelectDistinctPMdt(ByVal SourceTable As DataTable, ByVal FieldName As String) As DataTable
        Dim dt As New DataTable
        dt.Columns.Add(FieldName, SourceTable.Columns(FieldName).DataType)

        Dim LastValue As Object = Nothing
        ' LastValue starts as Nothing, which differs from DBNull, so the first sorted row is
        ' always added.
        For Each dr As DataRow In SourceTable.Select("", FieldName)
            If (LastValue Is Nothing OrElse Not (ColumnEqual(LastValue, dr(FieldName)))) Then
                LastValue = dr(FieldName)
                dt.Rows.Add(New Object() {LastValue})
            End If
        Next
        Return dt
    End Function
    ''' <summary>
    ''' Null-aware equality: two DBNull values are equal, DBNull is never equal to a real value, and
    ''' other values compare with Equals, so both boxed type and value must match.
    ''' </summary>
    Private Function ColumnEqual(ByVal A As Object, ByVal B As Object) As Boolean
        If A Is DBNull.Value AndAlso B Is DBNull.Value Then
            Return True
        End If
        If A Is DBNull.Value OrElse B Is DBNull.Value Then
            Return False
        End If
        Return (A.Equals(B))
    End Function

    ''' <summary>
    ''' Each of the three combo handlers rebuilds the report from the current selections.
    ''' </summary>
    Private Sub cmbRubriekSjabloon_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        VulRapport()
    End Sub
    Private Sub cmbLeadSheet_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        VulRapport()
    End Sub
    Private Sub cmbInstructie_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        VulRapport()
    End Sub
    ''' <summary>
    ''' Applies the scope option: the first checked option, in the order whole program, template,
    ''' lead sheet, instruction, decides which combo is enabled and starts on its first entry, while
    ''' the other combos are cleared and disabled. Handlers are detached meanwhile so these changes
    ''' do not each build a report, and a single VulRapport call follows at the end.
    ''' </summary>
    Private Sub ConfigureerOptions()
        ' Re-enables the status options after an earlier instruction scope disabled them,
        ' resetting the choice to all.
        If Not chkUitgevoerdAlle.IsEnabled Then
            chkAlles.IsChecked = True
            chkUitgevoerdAlle.IsEnabled = True
            chkGecontroleerdAlle.IsEnabled = True
            chkAfgewikkeldAlle.IsEnabled = True
            chkUitgevoerdOpen.IsEnabled = True
            chkControleOpen.IsEnabled = True
            chkAfwikkelingOpen.IsEnabled = True
        End If

        ' Zet tijdeic de events uit:
        RemoveHandler cmbRubriekSjabloon.SelectionChanged, AddressOf cmbRubriekSjabloon_SelectionChanged
        RemoveHandler cmbLeadSheet.SelectionChanged, AddressOf cmbLeadSheet_SelectionChanged
        RemoveHandler cmbInstructie.SelectionChanged, AddressOf cmbInstructie_SelectionChanged

        ' Configureer opties afhankelijk van de geselecteerde optie bij combiboxen
        Select Case chkHeleWP.IsChecked
            Case True
                cmbRubriekSjabloon.SelectedIndex = -1
                cmbRubriekSjabloon.IsEnabled = False
                cmbLeadSheet.SelectedIndex = -1
                cmbLeadSheet.IsEnabled = False
                cmbInstructie.SelectedIndex = -1
                cmbInstructie.IsEnabled = False
            Case Else
                Select Case chkRubriekSjabloon.IsChecked
                    Case True
                        cmbLeadSheet.SelectedIndex = -1
                        cmbLeadSheet.IsEnabled = False
                        cmbInstructie.SelectedIndex = -1
                        cmbInstructie.IsEnabled = False
                        cmbRubriekSjabloon.IsEnabled = True
                        ' Index 0 selects the first template, so VulRapport finds a selected row
                        ' to read for this scope.
                        cmbRubriekSjabloon.SelectedIndex = 0
                    Case Else
                        Select Case chkLeadsheet.IsChecked
                            Case True
                                cmbRubriekSjabloon.SelectedIndex = -1
                                cmbRubriekSjabloon.IsEnabled = False
                                cmbInstructie.SelectedIndex = -1
                                cmbInstructie.IsEnabled = False
                                cmbLeadSheet.IsEnabled = True
                                cmbLeadSheet.SelectedIndex = 0
                            Case Else
                                Select Case chkInstructie.IsChecked
                                    Case True
                                        ' A single-instruction scope forces the status choice to
                                        ' all and disables the status options, so VulRapport adds
                                        ' no status condition for it.
                                        With chkAlles
                                            chkAlles.IsChecked = True
                                            chkUitgevoerdAlle.IsEnabled = False
                                            chkGecontroleerdAlle.IsEnabled = False
                                            chkAfgewikkeldAlle.IsEnabled = False
                                            chkUitgevoerdOpen.IsEnabled = False
                                            chkControleOpen.IsEnabled = False
                                            chkAfwikkelingOpen.IsEnabled = False
                                            cmbRubriekSjabloon.SelectedIndex = -1
                                            cmbRubriekSjabloon.IsEnabled = False
                                            cmbLeadSheet.SelectedIndex = -1
                                            cmbLeadSheet.IsEnabled = False
                                            cmbInstructie.IsEnabled = True
                                            cmbInstructie.SelectedIndex = 0
                                        End With
                                End Select
                        End Select
                End Select
        End Select

        ' Zet tijdeic de events weer aan:
        AddHandler cmbRubriekSjabloon.SelectionChanged, AddressOf cmbRubriekSjabloon_SelectionChanged
        AddHandler cmbLeadSheet.SelectionChanged, AddressOf cmbLeadSheet_SelectionChanged
        AddHandler cmbInstructie.SelectionChanged, AddressOf cmbInstructie_SelectionChanged


        PMmisc.DoEvents()
        VulRapport()
    End Sub
    ''' <summary>
    ''' On a right click, selects the tree item under the pointer so the click acts on that item;
    ''' the selection also raises SelectedItemChanged and therefore a report build. Any exception,
    ''' for example when no item can be resolved at that point, is ignored.
    ''' </summary>
    Private Sub tvRapporten_MouseRightButtonDown(sender As Object, e As MouseButtonEventArgs)
        Try
            ' Bepaal de positie van de muis
            Dim pMouseXY As Point = e.GetPosition(Me.tvRapporten)
            ' Selecteer het item onder de muis:
            Dim selectedTreeViewItem As New TreeViewItem
            selectedTreeViewItem = PMtvRubrieken.GetTreeViewItem(tvRapporten, pMouseXY)
            selectedTreeViewItem.IsSelected = True
            selectedTreeViewItem.Focus()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The first change after opening only clears bOpstarten. After that, tag 0 or an empty tag
    ''' empties the viewer and any other tag rebuilds the report. Exceptions, such as a selected
    ''' item that is not a TreeViewItem, are swallowed.
    ''' </summary>
    Private Sub tvRapporten_SelectedItemChanged(sender As Object, e As RoutedPropertyChangedEventArgs(Of Object))
        If bOpstarten = True Then
            ' Na het opstarten van het form gebeurt er niets
            bOpstarten = False
        Else
            Try
                Dim sSelectedItemTag As String = DirectCast(Me.tvRapporten.SelectedItem, TreeViewItem).Tag.ToString
                Select Case sSelectedItemTag
                    Case "0", ""
                        wfReportViewer.Clear()
                    Case Else
                        VulRapport()
                End Select
            Catch ex As Exception
                ' Doe niets
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Builds two strings side by side: rptCriteriaString, a DataTable filter expression, and
    ''' sCriteriaString, the readable text passed to the report as CriteriaString. The selected tree
    ''' tag then decides which table and report definition receive them.
    ''' </summary>
    Private Sub VulRapport()
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor
        Dim rptCriteriaString As String = ""
        Dim rptRapportTitel As String = ""
        ' The readable text starts with the user. The role codes UV, CT, AW and ACN each add their
        ' role and a blank line; any other status adds nothing.
        Dim sCriteriaString As String = "- Overzicht op basis van gebruiker " & sRapportGebruiker & ""
        If sRapportGebruikerStatus = "UV" Then
            sCriteriaString += ", met de verantwoordelijkheidsstatus: Uitvoerder (UV)" & Environment.NewLine & Environment.NewLine
        End If
        If sRapportGebruikerStatus = "CT" Then
            sCriteriaString += ", met de verantwoordelijkheidsstatus: Controleur (CT)" & Environment.NewLine & Environment.NewLine
        End If
        If sRapportGebruikerStatus = "AW" Then
            sCriteriaString += ", met de verantwoordelijkheidsstatus: Afwikkelaar (AW/MV)" & Environment.NewLine & Environment.NewLine
        End If
        If sRapportGebruikerStatus = "ACN" Then
            sCriteriaString += ", met de verantwoordelijkheidsstatus: Accountant (ACN)" & Environment.NewLine & Environment.NewLine
        End If
        Try
            ' De selectiestring wordt geleiddelijk opgebouwd op basis van de checks en comboselecties
            ' Selectie instructies op basis van keuze combiboxen
            Select Case chkHeleWP.IsChecked
                ' IsChecked is nullable, so Nothing falls through to the next Case Else just like
                ' False. The whole-program filter keeps every row whose RubriekSjabloon is not
                ' empty.
                Case True
                    rptCriteriaString += "RubriekSjabloon <> ''"
                    sCriteriaString += "- Toont alle instructies uit werkprogramma"
                Case Else
                    Select Case chkRubriekSjabloon.IsChecked
                        Case True
                            Dim strRubriekSjabloon As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbRubriekSjabloon), "RubriekSjabloon").ToString
                            ' Single quotes are doubled so the value stays one literal in the
                            ' filter expression; for example, ab'c becomes
                            ' RubriekSjabloon='ab''c'.
                            rptCriteriaString += "RubriekSjabloon='" & strRubriekSjabloon.Replace("'", "''") & "'"
                            sCriteriaString += "- Toont alle instructies onder schema '" & strRubriekSjabloon & "'"
                        Case Else
                            Select Case chkLeadsheet.IsChecked
                                Case True
                                    Dim strRubriekSjabloon As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbLeadSheet), "SubRubriekID").ToString
                                    rptCriteriaString += "SubRubriekID='" & strRubriekSjabloon.Replace("'", "''") & "'"
                                    sCriteriaString += "- Toont alle instructies onder subrubriek '" & strRubriekSjabloon & "'"
                                Case Else
                                    Select Case chkInstructie.IsChecked
                                        Case True
                                            ' Notes-table rows carry ID '0' from the query, so for
                                            ' them only the DisplayField part of this OR can
                                            ' match, and there DisPlayField holds SubSubRubriekID.
                                            Dim lInstructieID As Long = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbInstructie), "ID")
                                            Dim strInstructieOmschrijving As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbInstructie), "DisplayField").ToString
                                            rptCriteriaString = "(ID=" & lInstructieID & " OR DisplayField='" & strInstructieOmschrijving.Replace("'", "''") & "')"
                                            sCriteriaString += "- Toont alleen instructie '" & strInstructieOmschrijving & "'"
                                    End Select
                            End Select
                    End Select
            End Select
            ' Selecteer nu de opties op basis van keuze van de radiobuttons:
            Select Case chkAlles.IsChecked
                Case True
                    ' Doe niets (rapport->criteria kloppen nog)
                Case Else
                    ' Only the first checked status option applies, and it is appended with AND.
                    ' The notes query writes 'nee' for an unfinished step and 'ja, door …'
                    ' otherwise, so <> 'nee' keeps completed steps and = 'nee' keeps open ones.
                    Select Case chkUitgevoerdAlle.IsChecked
                        Case True
                            rptCriteriaString += " AND (UitgevoerdJN <> 'nee')"
                            sCriteriaString += ", waarvan de uitvoering is afgerond" & Environment.NewLine
                        Case Else
                            Select Case chkGecontroleerdAlle.IsChecked
                                Case True
                                    rptCriteriaString += " AND (GecontroleerdJN <> 'nee')"
                                    sCriteriaString += ", waarvan de controle is afgerond" & Environment.NewLine
                                Case Else
                                    Select Case chkAfgewikkeldAlle.IsChecked
                                        Case True
                                            rptCriteriaString += " AND (AfgewikkeldJN <> 'nee')"
                                            sCriteriaString += ", waarvan de afwikkeling is afgerond" & Environment.NewLine
                                        Case Else
                                            Select Case chkUitgevoerdOpen.IsChecked
                                                Case True
                                                    rptCriteriaString += " AND (UitgevoerdJN = 'nee')"
                                                    sCriteriaString += ", waarvan de uitvoering nog niet is afgerond" & Environment.NewLine
                                                Case Else
                                                    Select Case chkControleOpen.IsChecked
                                                        Case True
                                                            rptCriteriaString += " AND (GecontroleerdJN = 'nee')"
                                                            sCriteriaString += ", waarvan de controle nog niet is afgerond" & Environment.NewLine
                                                        Case Else
                                                            Select Case chkAfwikkelingOpen.IsChecked
                                                                Case True
                                                                    rptCriteriaString += " AND (AfgewikkeldJN = 'nee')"
                                                                    sCriteriaString += ", waarvan de afwikkeling nog niet is afgerond" & Environment.NewLine
                                                            End Select
                                                    End Select
                                            End Select
                                    End Select
                            End Select
                    End Select
            End Select

            ' Deel 2 - Vorm de rapporten op basis van de inhoud/selectie *********************************************************
            Dim sSelectedItemTag As String = DirectCast(Me.tvRapporten.SelectedItem, TreeViewItem).Tag.ToString
            ' Tags 0 and empty leave without building anything.
            Select Case sSelectedItemTag
                Case "0", ""
                    Exit Sub
                Case "R1"
                    rptRapportTitel = "Overzicht werkprogramma van " & sRapportBedrijfsNaam & " in " & iRapportJaar.ToString
                    ' R1, R3 and R4 show RapportPMdt with the filter applied to its default view
                    ' and differ only in their .rdlc; R2 uses the notes table instead.
                    ToonRapport("tblRubrieken", "dsRubrieken_tblRubrieken", "rptRubrieken", rptRapportTitel, sCriteriaString, wfReportViewer, RapportPMdt, rptCriteriaString, "", True)
                Case "R2"
                    rptRapportTitel = "Statusoverzicht werkprogramma van " & sRapportBedrijfsNaam & " in " & iRapportJaar.ToString
                    ToonRapport("tblWerkprogramma", "dsRubrieken_tblWerkprogramma", "rptWerkprogrammas", rptRapportTitel, sCriteriaString, wfReportViewer, RapportAantekeningenPMdt, rptCriteriaString, "", True)
                Case "R3"
                    rptRapportTitel = "Statusoverzicht instructies in werkprogramma van " & sRapportBedrijfsNaam & " in " & iRapportJaar.ToString
                    ToonRapport("tblWerkprogramma", "dsRubrieken_tblWerkprogramma", "rptInstructies", rptRapportTitel, sCriteriaString, wfReportViewer, RapportPMdt, rptCriteriaString, "", True)
                Case "R4"
                    rptRapportTitel = "Checklist werkprogramma van " & sRapportBedrijfsNaam & " in " & iRapportJaar.ToString
                    ToonRapport("tblWerkprogramma", "dsRubrieken_tblWerkprogramma", "rptCheckList", rptRapportTitel, sCriteriaString, wfReportViewer, RapportPMdt, rptCriteriaString, "", True)
                ' R5 and R6 share one data set: notes rows that match the filter and have note
                ' text, copied into virtualPMdt with the client fields added.
                Case "R5", "R6"
                    ' Maak een nieuwe Virtual Table
                    virtualPMdt.Rows.Clear()
                    ' Haal de gegevens op uit de aantekening tabel
                    For Each dr As DataRow In RapportAantekeningenPMdt.Select(rptCriteriaString)
                        Dim vr As DataRow = Nothing
                        ' Rows whose note text is empty or DBNull, as for an instruction the LEFT
                        ' JOIN matched to no note, are skipped.
                        If dr("AantekeningTekst").ToString <> "" Then
                            vr = virtualPMdt.NewRow
                            Try
                                ' The query delivers dates as dd-mm-yyyy text; the text goes into
                                ' the DateTime column and, when it is not empty, the week number
                                ' is computed from it.
                                Dim strAantekeningdatum As String = dr("AantekeningDatum").ToString
                                vr("DatumAantekening") = strAantekeningdatum
                                If strAantekeningdatum <> "" Then
                                    vr("WeekNr") = PMFuncties.GetWeekNumber(PMdb, CDate(strAantekeningdatum))
                                End If
                            Catch ex As Exception
                                ' When the text fails to convert under the current culture, it is
                                ' rebuilt as month-day-year from fixed positions (characters 0-1
                                ' as the day, 3-4 as the month, 6 onward as the year) and the week
                                ' number is tried again. If the column assignment was the step
                                ' that failed, DatumAantekening stays empty.
                                If dr("AantekeningDatum").ToString <> "" Then
                                    Dim sDay As String = dr("AantekeningDatum").ToString.Substring(0, 2)
                                    Dim sMonth As String = dr("AantekeningDatum").ToString.Substring(3, 2)
                                    Dim sYear As String = dr("AantekeningDatum").ToString.Substring(6)
                                    Dim sFormattedDate As String = sMonth & "-" & sDay & "-" & sYear
                                    vr("WeekNr") = PMFuncties.GetWeekNumber(PMdb, CDate(sFormattedDate))
                                End If
                            End Try
                            ' Status and author fields are copied as text, while APJaar, ZoekCode,
                            ' BedrijfsNaam and KlantNr come from this window's fields rather than
                            ' from the row.
                            vr("Voltooid") = dr("AantekeningAfgewikkeldJN")
                            vr("Soort") = dr("AantekeningCategorie")
                            vr("APJaar") = iRapportJaar
                            vr("DoorAantekening") = dr("AantekeningDoor")
                            vr("ZoekCode") = sRapportZoekCode
                            vr("BedrijfsNaam") = sRapportBedrijfsNaam
                            vr("KlantNr") = sRapportKlantNr
                            vr("Aantekening") = dr("AantekeningTekst")
                            vr("Reactie") = dr("ReactieTekst")
                            vr("DoorReactie") = dr("ReactieDoor")
                            Try
                                ' A reply date that cannot be stored leaves DatumReactie empty,
                                ' and the row is still added.
                                Dim strReactiedatum As String = dr("ReactieDatum").ToString
                                vr("DatumReactie") = strReactiedatum
                            Catch ex As Exception
                            End Try
                            vr("InstructieID") = dr("SubSubRubriekID")
                            vr("Instructie") = dr("SubSubOmschrijving")
                            vr("SubRubriekId") = dr("SubRubriekID")
                            vr("HoofdRubriekId") = dr("RubriekID")
                            vr("RubriekSchema") = dr("RubriekSjabloon")
                            virtualPMdt.Rows.Add(vr)

                        End If

                    Next
                    virtualPMdt.AcceptChanges()
                    ' Sorting on the typed column puts the newest notes first by date rather than
                    ' by dd-mm-yyyy text.
                    virtualPMdt.DefaultView.Sort = "DatumAantekening DESC"
                    ' The filter was already applied while copying, so both reports pass an empty
                    ' filter string.
                    If sSelectedItemTag = "R5" Then
                        rptRapportTitel = "Aantekeningenoverzicht werkprogramma van " & sRapportBedrijfsNaam & " in " & iRapportJaar.ToString & ", gegroepeerd op instructie"
                        ToonRapport("tblAantekeningen", "dsRubrieken_tblAantekeningen", "rptAantekeningen_InstructieGroup", rptRapportTitel, sCriteriaString, wfReportViewer, virtualPMdt, "", "", True)
                    Else
                        rptRapportTitel = "Aantekeningenoverzicht werkprogramma van " & sRapportBedrijfsNaam & " in " & iRapportJaar.ToString
                        ToonRapport("tblAantekeningen", "dsRubrieken_tblAantekeningen", "rptAantekeningen_NoGroup", rptRapportTitel, sCriteriaString, wfReportViewer, virtualPMdt, "", "", True)
                    End If
            End Select
        Catch ex As Exception
            ' The error is not rethrown. The cursor is reset before the message; the reset below also runs.
            Dim foutmelding As String = ex.Message
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            PMmisc.msgBoxError("Er is een fout opgetreden bij het genereren van rapportgegevens!" & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & foutmelding, foutmelding, Nothing)
        End Try
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub
    ''' <summary>
    ''' Binds one table view to the viewer's LocalReport and sets its embedded .rdlc and parameters.
    ''' When strSQL is given, dt is replaced by a freshly loaded table; otherwise dtFilterString
    ''' becomes dt's DefaultView.RowFilter. An empty filter string leaves any earlier RowFilter in
    ''' place, and because the filter lives on the caller's table view, it stays after the report is
    ''' shown.
    ''' </summary>
    Private Sub ToonRapport(sDataTableName As String, sReportDataSourceName As String, sReportName As String, sParameterTitel As String, sCriteriaString As String, rpt As WinForms.ReportViewer, Optional dt As DataTable = Nothing, Optional dtFilterString As String = "", Optional strSQL As String = "", Optional bShowDocMap As Boolean = True)
        ' Selecteer een bepaald DataTable object uit de database, of een bestaande dataTable, en toon dit rapport in
        ' het scherm.
        Try
            ' The creation date is passed as dd-MM-yyyy text in the Aanmaakdatum parameter.
            Dim sAanmaakDatum As String = DateTime.Today.ToString("dd-MM-yyyy")
            Dim dataSource As ReportDataSource
            If strSQL <> "" Then
                'Create the DataTable
                Dim dTableTemp As DataTable = New DataTable(sDataTableName & "")
                ' Fill the DataTable with the SQL statement
                PMdb.GetData(strSQL, dTableTemp)
                dt = dTableTemp
            Else
                If dtFilterString <> "" Then
                    dt.DefaultView.RowFilter = dtFilterString
                End If
            End If
            ' Reset returns the viewer to its default state, so no definition or data source
            ' carries over from the previous report.
            rpt.Reset()
            dataSource = New ReportDataSource
            dataSource.Name = sReportDataSourceName
            Dim bsMijnBindingSource As System.Windows.Forms.BindingSource = tblRubriekenBindingSource
            dataSource.Value = bsMijnBindingSource
            rpt.LocalReport.DataSources.Add(dataSource)
            rpt.LocalReport.ReportEmbeddedResource = ""
            ' Clear removes the BindingSource entry added just before, so only the dt.DefaultView
            ' source added next is bound, under the data source name the .rdlc uses.
            rpt.LocalReport.DataSources.Clear()
            rpt.LocalReport.DataSources.Add(New ReportDataSource(sReportDataSourceName, dt.DefaultView))
            ' The resource name is the root namespace plus the report name; for example,
            ' rptCheckList becomes EvvoZa.rptCheckList.rdlc.
            rpt.LocalReport.ReportEmbeddedResource = "EvvoZa." & sReportName & ".rdlc"

            Dim params As List(Of ReportParameter) = New List(Of ReportParameter)
            params.Clear()
            ' The third argument False hides these parameters; each is matched by name to a
            ' parameter of the report definition, and ParamLanguage carries the current UI culture
            ' name.
            params.Add(New ReportParameter("Titel", sParameterTitel, False))
            params.Add(New ReportParameter("Aanmaakdatum", sAanmaakDatum, False))
            params.Add(New ReportParameter("UserID", App.PersoneelsID, False))
            params.Add(New ReportParameter("CriteriaString", sCriteriaString, False))
            params.Add(New ReportParameter("ParamLanguage", System.Threading.Thread.CurrentThread.CurrentUICulture.Name))
            rpt.LocalReport.SetParameters(params)
            rpt.ProcessingMode = WinForms.ProcessingMode.Local
            rpt.SetDisplayMode(WinForms.DisplayMode.PrintLayout)
            rpt.ZoomMode = WinForms.ZoomMode.PageWidth
            ' The document map is collapsed only when asked for, and every call in this window
            ' passes True.
            If bShowDocMap = False Then
                rpt.DocumentMapCollapsed = True
            End If
        Catch ex As Exception
            PMmisc.msgBoxError("Er is een fout opgetreden bij het genereren van rapportgegevens!" & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' For every instruction row in RapportPMdt, runs one query and appends its rows to
    ''' RapportAantekeningenPMdt, so reports can filter in memory afterwards. The number of queries
    ''' equals the number of instruction rows. Rows are appended without clearing the table first,
    ''' so each call adds to what is already there.
    ''' </summary>
    Private Sub MaakRapportQueryInclusiefAantekeningen()

        ' Deze sub haalt de Aantekeningen bij de wp-instructies op en plaatst dit in een DataTabel
        ' waar later een snelle filter op kan worden uitgevoerd
        ' Dit betekent dat gedurende het rapporteren geen queries op de database meer gedraaid hoeven te worden
        For Each dr As DataRow In RapportPMdt.Rows
            ' ID is converted to Integer and written unquoted into the WHERE clause; a value that
            ' is not an integer throws at this point.
            Dim lRubriekID As Integer = dr("ID")
            ' Each person column joins the personnel table under its own alias so that all five
            ' names come out separately. CONVERT style 105 yields dd-mm-yyyy text, and each status
            ' CASE returns either 'ja, door' plus name and date, or 'nee'. The notes table comes
            ' in by LEFT JOIN, so an instruction without notes still gives one row with empty note
            ' columns, and one with several notes gives one row per note.
            Dim cmdstringAantekeningen As String = "  SELECT RubriekSjabloon, '0' AS ID, HoofdRubriekId AS RubriekID, HoofdRubriekOmschrijving AS RubriekOmschrijving," &
                " SubRubriekId AS SubRubriekID, SubRubriekOmschrijving, SubSubRubriekId AS SubSubRubriekID, SubSubRubriekOmschrijving AS SubSubOmschrijving," &
            " (CASE WHEN UitvoerAfgerond <> 0 THEN 'ja, door ' + tblPersoneelEigen_3.NaamPersoneel + ' op ' + CONVERT(char(10), UitgevoerdOp, 105) ELSE 'nee' END) AS UitgevoerdJN," &
            " (CASE WHEN ControleAfgerond <> 0 THEN 'ja, door ' + tblPersoneelEigen_4.NaamPersoneel + ' op ' + CONVERT(char(10), GecontroleerdOp, 105)  ELSE 'nee' END) AS GecontroleerdJN," &
            " (CASE WHEN Afgerond <> 0 THEN 'ja, door ' + tblPersoneelEigen_5.NaamPersoneel + ' op ' + CONVERT(char(10), AfgewikkeldOp, 105)  ELSE 'nee' END) AS AfgewikkeldJN," &
            " CASE WHEN UitgevoerdOp Is Null THEN '' ELSE CONVERT(char(10), UitgevoerdOp, 105) END AS UitgevoerdDatum," &
            " CASE WHEN GecontroleerdOp Is Null THEN '' ELSE CONVERT(char(10), GecontroleerdOp, 105) END AS GecontroleerdDatum," &
            " CASE WHEN AfgewikkeldOp Is Null THEN '' ELSE CONVERT(char(10), AfgewikkeldOp, 105) END AS AfgewikkeldDatum," &
            " tblPersoneelEigen_3.NaamPersoneel AS UitgevoerdDoor," &
            " tblPersoneelEigen_4.NaamPersoneel AS GecontroleerdDoor," &
            " tblPersoneelEigen_5.NaamPersoneel AS AfgewikkeldDoor," &
            " CommentaarUitgevoerd AS UitgevoerdCommentaar," &
            " CommentaarGecontroleerd AS GecontroleerdCommentaar," &
            " CommentaarAfgewikkeld AS AfgewikkeldCommentaar," &
            " Notitie AS AantekeningTekst," &
            " [Soort Aantekening] AS AantekeningCategorie," &
            " CONVERT(char(10), Datum, 105) AS AantekeningDatum," &
            " tblPersoneelEigen_6.NaamPersoneel AS AantekeningDoor," &
            " (CASE WHEN Voltooid <> 0 And Voltooid Is Not Null THEN 'x' ELSE 'nee' END) AS AantekeningAfgewikkeldJN," &
            " CONVERT(char(10), Datum2, 105) AS ReactieDatum," &
            " tblPersoneelEigen_7.NaamPersoneel AS ReactieDoor," &
            " Reactie AS ReactieTekst" &
            " FROM ((((((tblGeleideAccControle" &
            " INNER JOIN tblGeleideAccContrRubrieken ON tblGeleideAccControle.ID = tblGeleideAccContrRubrieken.ID)" &
            " LEFT JOIN tblPersoneelEigen AS tblPersoneelEigen_3 ON tblGeleideAccContrRubrieken.UitgevoerdDoor = tblPersoneelEigen_3.PersoonID)" &
            " LEFT JOIN tblPersoneelEigen AS tblPersoneelEigen_4 ON tblGeleideAccContrRubrieken.GecontroleerdDoor = tblPersoneelEigen_4.PersoonID)" &
            " LEFT JOIN tblPersoneelEigen AS tblPersoneelEigen_5 ON tblGeleideAccContrRubrieken.AfgewikkeldDoor = tblPersoneelEigen_5.PersoonID)" &
            " LEFT JOIN tblAandachtspunten ON tblGeleideAccContrRubrieken.IDRubr = tblAandachtspunten.GekoppeldeInstructieID)" &
            " LEFT JOIN tblPersoneelEigen AS tblPersoneelEigen_6 ON tblAandachtspunten.Door1 = tblPersoneelEigen_6.PersoonID)" &
            " LEFT JOIN tblPersoneelEigen AS tblPersoneelEigen_7 ON tblAandachtspunten.Door2 = tblPersoneelEigen_7.PersoonID" &
            " WHERE IDRubr=" & lRubriekID & ""
            Dim rdrAantekeningenOphalen As OdbcDataReader = PMdb.GetReader(cmdstringAantekeningen)
            ' Each reader row is copied field by field into a new notes row, reading the query
            ' aliases by name.
            If rdrAantekeningenOphalen.HasRows Then
                Do While rdrAantekeningenOphalen.Read()
                    Dim drAantekeningtemp As DataRow = RapportAantekeningenPMdt.NewRow
                    drAantekeningtemp("ID") = rdrAantekeningenOphalen("ID")
                    drAantekeningtemp("RubriekSjabloon") = rdrAantekeningenOphalen("RubriekSjabloon")
                    ' DisPlayField is filled with SubSubRubriekID, the value the instruction
                    ' filter compares against DisplayField for these rows.
                    drAantekeningtemp("DisPlayField") = rdrAantekeningenOphalen("SubSubRubriekID")
                    drAantekeningtemp("SubSubRubriekID") = rdrAantekeningenOphalen("SubSubRubriekID")
                    drAantekeningtemp("SubSubOmschrijving") = rdrAantekeningenOphalen("SubSubOmschrijving")
                    drAantekeningtemp("SubRubriekID") = rdrAantekeningenOphalen("SubRubriekID")
                    drAantekeningtemp("SubRubriekOmschrijving") = rdrAantekeningenOphalen("SubRubriekOmschrijving")
                    drAantekeningtemp("RubriekID") = rdrAantekeningenOphalen("RubriekID")
                    drAantekeningtemp("RubriekOmschrijving") = rdrAantekeningenOphalen("RubriekOmschrijving")
                    drAantekeningtemp("UitgevoerdJN") = rdrAantekeningenOphalen("UitgevoerdJN")
                    drAantekeningtemp("GecontroleerdJN") = rdrAantekeningenOphalen("GecontroleerdJN")
                    drAantekeningtemp("AfgewikkeldJN") = rdrAantekeningenOphalen("AfgewikkeldJN")
                    drAantekeningtemp("UitgevoerdDatum") = rdrAantekeningenOphalen("UitgevoerdDatum")
                    drAantekeningtemp("GecontroleerdDatum") = rdrAantekeningenOphalen("GecontroleerdDatum")
                    drAantekeningtemp("AfgewikkeldDatum") = rdrAantekeningenOphalen("AfgewikkeldDatum")
                    drAantekeningtemp("UitgevoerdDoor") = rdrAantekeningenOphalen("UitgevoerdDoor")
                    drAantekeningtemp("GecontroleerdDoor") = rdrAantekeningenOphalen("GecontroleerdDoor")
                    drAantekeningtemp("AfgewikkeldDoor") = rdrAantekeningenOphalen("AfgewikkeldDoor")
                    drAantekeningtemp("UitgevoerdCommentaar") = rdrAantekeningenOphalen("UitgevoerdCommentaar")
                    drAantekeningtemp("GecontroleerdCommentaar") = rdrAantekeningenOphalen("GecontroleerdCommentaar")
                    drAantekeningtemp("AfgewikkeldCommentaar") = rdrAantekeningenOphalen("AfgewikkeldCommentaar")
                    drAantekeningtemp("AantekeningTekst") = rdrAantekeningenOphalen("AantekeningTekst")
                    drAantekeningtemp("AantekeningCategorie") = rdrAantekeningenOphalen("AantekeningCategorie")
                    drAantekeningtemp("AantekeningDatum") = rdrAantekeningenOphalen("AantekeningDatum")
                    drAantekeningtemp("AantekeningDoor") = rdrAantekeningenOphalen("AantekeningDoor")
                    drAantekeningtemp("AantekeningAfgewikkeldJN") = rdrAantekeningenOphalen("AantekeningAfgewikkeldJN")
                    drAantekeningtemp("ReactieDatum") = rdrAantekeningenOphalen("ReactieDatum")
                    drAantekeningtemp("ReactieDoor") = rdrAantekeningenOphalen("ReactieDoor")
                    drAantekeningtemp("ReactieTekst") = rdrAantekeningenOphalen("ReactieTekst")
                    RapportAantekeningenPMdt.Rows.Add(drAantekeningtemp)
                Loop
            End If
            ' The reader is closed before the next instruction's query runs.
            rdrAantekeningenOphalen.Close()
            ' AcceptChanges marks the appended rows as unchanged after each instruction.
            RapportAantekeningenPMdt.AcceptChanges()
        Next
        ' Einde Aantekeningen
    End Sub

End Class
