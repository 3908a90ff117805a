' Lists staff members from the database and exports the ticked ones to Word documents or other
' outputs chosen by option buttons. The list can be filtered on active or inactive and on entity,
' and shows counts and averages for the ticked rows. The constructor opens the database, makes
' sure the SQL age function exists, sets up column reordering and fills the entity combo. Choosing
' an entity runs VulPersoneelLijstTab1, which builds PMdtPersoneelTab1 in three queries and binds
' it to lvwPersoneel. That table is the shared state: counting, select and deselect, and the Word
' exports in this class all read its Aangevinkt column and the column aliases set by that query.
' Each Word export starts its own Word instance and either leaves it visible with the document or
' quits it on error; closing the window lowers the application's open-window count and ends the
' process at zero.
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls

Imports BRANODEX

Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word


Partial Public Class PersoneelsOverzichtenWindow

    ' **********************************************************************************************
    '  Module: frmPersoneelsOverzichten.xaml.vb
    '
    ' Description: details for personeel
    '
    ' **********************************************************************************************

    '------------------------------------------------------------------------------------------
    'Datamember Declarations
    '------------------------------------------------------------------------------------------
    Private PMdb As DataBase = Nothing
    Private PMdb2 As DataBase = Nothing
    '
    Dim PMmisc As New Miscelaneous

    Dim bBeheerder As Boolean
    Dim sPersoneelsID As String
    ''' <summary>
    ''' Holds one row per staff member and is rebuilt from scratch by VulPersoneelLijstTab1, then
    ''' bound to lvwPersoneel. It stays Nothing until the first fill, which is why the loops that
    ''' read it sit inside Try blocks. Its Aangevinkt column holds the tick state that
    ''' CountSelectedPersoneel and the exports filter on, and its column names are the aliases
    ''' chosen in the base query.
    ''' </summary>
    Dim PMdtPersoneelTab1 As DataTable = Nothing

    Private PMfoto As New clsFotoos
    ''' <summary>
    ''' Supplies the helper that turns today's date into the literal used in the list queries, and
    ''' the date syntax read in the constructor.
    ''' </summary>
    Private ReadOnly PMFuncties As New BRANODEX.Functies

    Dim PMXL As New clsVerlofKaartExcel

    ''' <summary>
    ''' Saves, restores and resets the column order and widths of lvwPersoneel, keyed on the
    ''' assembly name and this window's name; the constructor and the three context menu handlers
    ''' share this one instance and key.
    ''' </summary>
    Private PMlvwCustomizeColumns As New BRANODEX.clsCustomizeListViewColumnOrder

    ''' <summary>
    ''' Set once in the constructor from the database's date syntax setting; empty until then.
    ''' </summary>
    Dim sDatumSyntax As String = ""

    '------------------------------------------------------------------------------------------
    'procedure:    New
    'Description:  This procedure does some setup for the window including,
    '               - open database connections
    '               - caching data into memory
    '               - vullen combobox met de entiteiten
    'Modified:     04-10-2010
    '------------------------------------------------------------------------------------------
    Public Sub New()

        ' Dit aanroep is vereist voor de designer.
        InitializeComponent()

        ' Voeg alle initialisaties toe na de aanroep van InitializeComponent().
        PMdb = New DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)
        PMdb2 = New DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)

        ' 1) Controleren of functie fn_CalculateAge aanwezig is in SQL-database; zo niet, dan aanmaken
        Try
            ' Looks the scalar function up by name in INFORMATION_SCHEMA.ROUTINES; an empty result
            ' means it has to be created. The base staff query in VulPersoneelLijstTab1 calls
            ' dbo.fn_CalculateAge for its Leeftijd column, so that query depends on the function
            ' being present.
            Dim sSQL As String = " SELECT * FROM INFORMATION_SCHEMA.ROUTINES WHERE ROUTINE_TYPE = 'FUNCTION' AND SPECIFIC_NAME='fn_CalculateAge'"
            Dim dtSQL As New DataTable
            PMdb.GetData(sSQL, dtSQL)
            ' Creation runs only when the lookup succeeded and found nothing. A failed lookup
            ' leaves ErrorCount above zero, skips the CREATE and falls through to the error
            ' message below.
            If PMdb.ErrorCount = 0 AndAlso dtSQL.Rows.Count = 0 Then
                ' The function returns 0 when the birth date lies after the reference date.
                ' Otherwise it takes the year difference and subtracts one when the birthday,
                ' coded as month*100+day, has not yet been reached in the reference year. Example:
                ' born 15 June 1980, reference 10 March 2024: DATEDIFF gives 44, 615 > 310 so 1 is
                ' subtracted and the age is 43. On 15 June 2024 both codes are 615, nothing is
                ' subtracted and the age is 44.
                sSQL = " CREATE FUNCTION dbo.fn_CalculateAge ( @BirthDate datetime, @CurrentDate datetime ) RETURNS int " _
                     & "AS " _
                     & "BEGIN " _
                     & "IF @BirthDate > @CurrentDate " _
                     & "Return 0 " _
                     & "DECLARE @Age int " _
                     & "SELECT @Age = " _
                     & "DATEDIFF(YY, @BirthDate, @CurrentDate) - " _
                     & " CASE WHEN( (MONTH(@BirthDate)*100 + DAY(@BirthDate)) > (MONTH(@CurrentDate)*100 + DAY(@CurrentDate)) ) THEN 1 " _
                     & "ELSE 0 " _
                     & "END " _
                     & "RETURN @Age " _
                     & "End"
                ' The saved column order of lvwPersoneel is removed only in the run that creates
                ' the function; InitialiseerListViewColumnOrder below runs in both cases. A
                ' failure in the check, the creation or the removal is reported, and the
                ' constructor carries on.
                PMdb.ExecSQL(sSQL)
                '
                PMlvwCustomizeColumns.VerwijderenListViewColumnOrder(My.Application.Info.AssemblyName, Me.Name, lvwPersoneel, "ID")
            End If
            ' GetData and ExecSQL do not throw; a failed check or creation is in ErrorCount.
            If PMdb.ErrorCount > 0 Then
                ' Shows the database error text at index 1 next to a fixed explanation;
                ' construction then continues with column setup and the entity list.
                PMmisc.msgBoxError("Er is een fout opgetreden bij het controleren of aanmaken van functie fn_CalculateAge in de database!" & Environment.NewLine & Environment.NewLine & "SQL Server foutmelding: " & PMdb.GetErrorText(1), "", Me)
            End If
        Catch ex As System.Exception

            ' Exceptions raised inside this block get the same wording with the .NET message; the
            ' window still opens, though the staff query relies on the function.
            PMmisc.msgBoxError("Er is een fout opgetreden bij het controleren of aanmaken van functie fn_CalculateAge in de database!" _
                             & Environment.NewLine _
                             & Environment.NewLine _
                             & ".NET foutmelding: " & ex.Message, ex.Message, Me)

        End Try
        'Toevoegen handler voor mogelijkheid ListView kolommen te verslepen
        PMlvwCustomizeColumns.InitialiseerListViewColumnOrder(My.Application.Info.AssemblyName, Me.Name, lvwPersoneel, "ID")

        'Gewenste tijdsnotatie bepalen
        sDatumSyntax = PMFuncties.SGetDatumSyntax(PMdb)

        ' Runs last, once the connection and the date syntax are in place. The staff list is not
        ' filled here; it is built when an entity is selected in the combo this call fills.
        Call VulEntiteitsLijst()

    End Sub
    'Einde Sub New
    'Einde procedure
    '------------------------------------------------------------------------------------------


    Private Sub VulEntiteitsLijst()

        Dim sSQL As String = ""

        ' The first SELECT yields one ' Alle' row with ID 0 per entity row, and UNION without ALL
        ' collapses those duplicates into a single row that stands for no entity filter. The
        ' leading space sorts it ahead of entity names that start with a letter or digit. If
        ' tblEntiteiten has no rows, both parts return nothing, so the combo gets no 'Alle' entry
        ' either.
        sSQL = " SELECT 0 AS ID, ' Alle' AS Entiteit, '' AS Plaats FROM tblEntiteiten UNION SELECT tblEntiteiten.ID, tblEntiteiten.Entiteit, tblEntiteiten.Plaats " _
             & " FROM tblEntiteiten ORDER BY [Entiteit]"

        Try
            '
            Dim dtCombo As New DataTable
            ' GetData reports failures through ErrorCount rather than by throwing, hence the
            ' explicit check before anything is bound; on error the combo is left unbound.
            PMdb.GetData(sSQL, dtCombo)
            If PMdb.ErrorCount > 0 Then
                PMmisc.msgBoxError("Er is een fout opgetreden bij het ophalen van de entiteiten!" & Environment.NewLine & Environment.NewLine & "SQL Server foutmelding: " & PMdb.GetErrorText(1), "", Me)
                Exit Sub
            End If
            '
            cmbEntiteit.DataContext = dtCombo
            ' Columns(...).ToString yields the column name, so the combo displays Entiteit and its
            ' selected value is ID. ID 0 is the 'Alle' row, which VulPersoneelLijstTab1 treats as
            ' no entity condition.
            cmbEntiteit.DisplayMemberPath = dtCombo.Columns("Entiteit").ToString
            cmbEntiteit.SelectedValuePath = dtCombo.Columns("ID").ToString

        Catch ex As System.Exception

            PMmisc.msgBoxError("Er is een fout opgetreden bij het ophalen van de entiteiten!" _
                             & Environment.NewLine _
                             & Environment.NewLine _
                             & ".NET foutmelding: " & ex.Message, ex.Message, Me)

        End Try

    End Sub


    ''' <summary>
    ''' Rebuilds PMdtPersoneelTab1 in three passes. A base query gives one row per staff member with
    ''' '-' and 0 placeholders for the date-dependent fields; a query over function records then
    ''' fills Afdeling, Functie and ContractUren; a query over contracts fills ContractSoort and
    ''' SoortPersoneel. Rows from the second and third pass are matched to base rows through a
    ''' hashtable keyed on PersoonID as text, and the result is bound to lvwPersoneel and recounted.
    ''' </summary>
    Private Sub VulPersoneelLijstTab1()    'dmv Filler of RowSource voor Tab-Personeel

        Dim dNow As DateTime = Date.Today
        ' Date.Today has no time part, so sNow is today's date as a query literal; all three WHERE
        ' clauses in this method compare against it.
        Dim sNow As String = PMFuncties.sGetQueryDatumString(dNow)

        ' Base query. Aangevinkt starts as the string 'True', so every freshly loaded person is
        ' ticked. Afdeling, Functie, ContractSoort and SoortPersoneel start as '-' and
        ' ContractUren as 0, the markers the merge loops below replace. PlanUren sums the seven
        ' Plan day columns. The responsibility columns are aliased with the labels from App,
        ' single quotes doubled so the quoted alias stays valid; MaakPersoneelsLijstWord reads
        ' them back by those labels. Adres joins street, house number and addition: 'Dorpsstraat',
        ' '12', 'a' gives 'Dorpsstraat 12a'. Inlognaam 'Admin' and rows without PersoneelsID are
        ' left out.
        Dim sSQL As String = " SELECT tblPersoneelEigen.PersoonID, 'True' AS Aangevinkt, PersoneelsID, NaamPersoneel, Titel1.Afkorting AS Voorvoegsels, Voorletters, Voornamen, Roepnaam," _
                           & " Tussenvoegsels, Achternaam, " _
                           & " Titel3.Afkorting AS Achtervoegsels, TussenvoegselsGeboortenaam, GeboorteNaam, Aanhef, dbo.fn_CalculateAge(tblPersoneelEigen.Geboortedatum, GETDATE()) AS Leeftijd," _
                           & " '-' AS Afdeling, '-' AS Functie, CONVERT(NUMERIC(10,2), 0) AS ContractUren, CONVERT(NUMERIC(10,2), (PlanMa + PlanDi + PlanWoe + PlanDo + PlanVrij + PlanZa + PlanZo)) AS PlanUren," _
                           & " '-' AS ContractSoort, '-' AS SoortPersoneel, Sofinummer, SofinummerPartner, Inlognaam, (CASE WHEN tblPersoneelEigen.[Man/vrouw]=1 THEN 'Man' ELSE 'Vrouw' END) AS MV," _
                           & " (CASE WHEN NaamPartner Is Null OR NaamPartner='' THEN ''" _
                           & " ELSE (CASE WHEN tblPersoneelEigen.GeslachtPartner=0 THEN 'Man' ELSE 'Vrouw' END) END) AS MVPartner," _
                           & " BurgelijkeStaat, DatumScheiden, NaamPartner, Titel2.Afkorting AS VoorvoegselsPartner, VoorlettersPartner, RoepnaamPartner, TussenvoegselsPartner, AchternaamPartner, " _
                           & " Titel4.Afkorting AS AchtervoegselsPartner, TussenvoegselsGeboortenaamPartner, GeboorteNaamPartner, AanhefPartner, Banknaam," _
                           & " Banknummer1 AS RekNummer1, Banknummer2 AS RekNummer2, PaspoortNummer, IdentiteitsBewijs, RijBewijsNummer, tblPersoneelEigen.EntiteitID, tblEntiteiten.Entiteit," _
                           & " CONVERT(char(10), ExpDatumPaspoort, 105) AS ExpDatumPaspoort, CONVERT(char(10), ExpDatumIdentiteitsbewijs, 105) AS ExpDatumIdentiteitsbewijs, CONVERT(char(10), ExpDatumRijbewijs, 105) AS ExpDatumRijbewijs," _
                           & " (CASE WHEN Aantal<>0 OR Aantal Is Not Null THEN Aantal ELSE 0 END) AS AantalKinderen, (CASE WHEN [Client begeleider] <>0 THEN 'Ja' ELSE 'Nee' END) AS '" & App.sVerantwoordelijkheidClientBegeleider.Replace("'", "''") & "'," _
                           & " (CASE WHEN [Fiscaal adviseur] <>0 THEN 'Ja' ELSE 'Nee' END) AS '" & App.sVerantwoordelijkheidFiscaalAdviseur.Replace("'", "''") & "'," _
                           & " (CASE WHEN [Accountant] <>0 THEN 'Ja' ELSE 'Nee' END) AS '" & App.sVerantwoordelijkheidAccountant.Replace("'", "''") & "'," _
                           & " (CASE WHEN [Declarant] <>0 THEN 'Ja' ELSE 'Nee' END) AS '" & App.sVerantwoordelijkheidDeclarant.Replace("'", "''") & "'," _
                           & " (CASE WHEN [KwaliteitsBeoordelaar] <>0 THEN 'Ja' ELSE 'Nee' END) AS '" & App.sVerantwoordelijkheidKwaliteitsbeoordelaar.Replace("'", "''") & "'," _
                           & " DatumInDienst, DatumUitDienst, Geboortedatum AS GebDatum, Geboorteplaats, tblIsoLanden_1.Naam AS Geboorteland, tblIsoLanden_2.IsoCode2 AS Nationaliteit," _
                           & " CONVERT(char(10), GeboortedatumPartner, 105) AS GebDatumPartner, tblPersoneelEigen.TelefoonnummerZakelijk AS TelefoonZakelijk, tblPersoneelEigen.TelefoonnummerPrive AS TelefoonPrive," _
                           & " tblPersoneelEigen.MobielZakelijk, tblPersoneelEigen.MobielPrive, tblPersoneelEigen.InternTelNr AS Intern, tblPersoneelEigen.EmailZakelijk, tblPersoneelEigen.EmailPrive AS EmailPrive," _
                           & " TwitterAdres, LinkedInAdres, FacebookAdres, TelefoonnummerPartner," _
                           & " (CASE WHEN tblPersoneelEigen.Huisnummer Is Null OR tblPersoneelEigen.Huisnummer='' THEN tblPersoneelEigen.Adres" _
                           & " ELSE " _
                           & " (CASE WHEN tblPersoneelEigen.HuisnummerToevoeging Is Null OR tblPersoneelEigen.HuisnummerToevoeging='' THEN " _
                           & " tblPersoneelEigen.Adres + ' ' + tblPersoneelEigen.Huisnummer ELSE tblPersoneelEigen.Adres + ' ' + tblPersoneelEigen.Huisnummer + tblPersoneelEigen.HuisnummerToevoeging END) END) AS Adres, " _
                           & " tblPersoneelEigen.Postcode, tblPersoneelEigen.Woonplaats," _
                           & " (CASE WHEN tblPersoneelEigen.PersoneelPostadresHuisnummer Is Null OR tblPersoneelEigen.PersoneelPostadresHuisnummer='' THEN tblPersoneelEigen.PersoneelPostadres" _
                           & " ELSE " _
                           & " (CASE WHEN tblPersoneelEigen.PersoneelPostadresHuisnummerToevoeging Is Null OR tblPersoneelEigen.PersoneelPostadresHuisnummerToevoeging='' THEN " _
                           & " tblPersoneelEigen.PersoneelPostadres + ' ' + tblPersoneelEigen.PersoneelPostadresHuisnummer ELSE tblPersoneelEigen.PersoneelPostadres + ' ' + tblPersoneelEigen.PersoneelPostadresHuisnummer + tblPersoneelEigen.PersoneelPostadresHuisnummerToevoeging END) END) AS PersoneelPostadres, " _
                           & " tblPersoneelEigen.PersoneelPostadresPostcode, tblPersoneelEigen.PersoneelPostadresPlaats" _
                           & " FROM ((((((tblPersoneelEigen LEFT JOIN tblTitulatuur AS Titel1 ON tblPersoneelEigen.VoorvoegselID = Titel1.ID)" _
                           & " LEFT JOIN tblTitulatuur AS Titel2 ON tblPersoneelEigen.VoorvoegselPartnerID = Titel2.ID)" _
                           & " LEFT JOIN tblTitulatuur AS Titel3 ON tblPersoneelEigen.AchtervoegselID = Titel3.ID)" _
                           & " LEFT JOIN tblTitulatuur AS Titel4 ON tblPersoneelEigen.AchtervoegselPartnerID = Titel4.ID)" _
                           & " LEFT JOIN tblEntiteiten ON tblPersoneelEigen.EntiteitID = tblEntiteiten.ID)" _
                           & " LEFT JOIN tblIsoLanden AS tblIsoLanden_1 ON tblPersoneelEigen.Geboorteland = tblIsoLanden_1.ID)" _
                           & " LEFT JOIN tblIsoLanden AS tblIsoLanden_2 ON tblPersoneelEigen.Nationaliteit = tblIsoLanden_2.ID" _
                           & " WHERE Inlognaam<>'Admin' AND PersoneelsID Is Not Null "

        Dim sWhere As String = ""
        Dim sOrder = " ORDER BY PersoneelsID"

        ' Active keeps people with no leave date or one after today; inactive keeps people whose
        ' leave date is today or earlier. Example with today 1 May: a leave date of 1 May counts
        ' as inactive, 2 May as active.
        If optActief.IsChecked Then
            sWhere = " AND (DatumUitDienst Is Null OR DatumUitDienst>'" & sNow & "')"
        Else
            sWhere = " AND (DatumUitDienst Is Not Null AND DatumUitDienst<='" & sNow & "')"
        End If

        ' An entity ID of 0 is the ' Alle' row and adds no entity condition; any other ID
        ' restricts the list to that entity.
        Dim iEntiteitID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbEntiteit), "ID")
        If Not iEntiteitID = 0 Then
            sWhere = sWhere & " AND (tblPersoneelEigen.EntiteitID=" & iEntiteitID & ")"
        End If

        sSQL = sSQL & sWhere & sOrder

        ' 1) Zet personeelsgegevens die niet van specifieke datum afhankelijk zijn in PMdtPersoneelTab1
        '
        PMdtPersoneelTab1 = New DataTable
        ' PMdtPersoneelTab1 gets a new table on every call, so ticks set by the user before a
        ' refill are lost and every row starts as 'True' again.
        PMdb.GetData(sSQL, PMdtPersoneelTab1)

        'Aanmaken hashtable voor personeelsDataRows
        Dim htPMdtePersoneelTab1 As New Hashtable

        For Each row As DataRow In PMdtPersoneelTab1.Rows
            Dim sPersoonID As String
            sPersoonID = row("PersoonID").ToString()
            ' Hashtable.Add throws on a repeated key, so the base query has to yield one row per
            ' PersoonID. The stored value is the DataRow of the table itself, so the edits in the
            ' loops below change the bound rows directly.
            htPMdtePersoneelTab1.Add(sPersoonID, row)
        Next

        ' 2) Zet personeelsgegevens die wél van specifieke datum afhankelijk zijn in PMdtPersoneelTab1
        '
        sSQL = " SELECT PersoonID, tblAfdelingen.Afdeling, tblFuncties.Omschrijving AS Functie, CONVERT(NUMERIC(10,2), SUM(((MaEven + DiEven + WoEven + DoEven + VrEven + ZaEven + ZoEven) + (MaOneven + DiOneven + WoOneven + DoOneven + VrOneven + ZaOneven + ZoOneven))/2)) AS ContractUren" _
                & " FROM (tblPersoneelEigenFuncties LEFT JOIN tblAfdelingen ON tblPersoneelEigenFuncties.AfdelingID = tblAfdelingen.AfdelingID)" _
                & " LEFT JOIN tblFuncties ON tblPersoneelEigenFuncties.FunctieID = tblFuncties.FunctieID"

        'Query WHERE-clause juist zetten afhankelijk van filter "Actief/Inactief"
        If optActief.IsChecked Then
            ' Active mode keeps function records that cover today: today between BeginDatum and
            ' EindDatum, or begun and open-ended. Inactive mode reads every function record; only
            ' those of people present in the hashtable are merged.
            sWhere = " WHERE ('" & sNow & "' BETWEEN tblPersoneelEigenFuncties.BeginDatum AND tblPersoneelEigenFuncties.EindDatum) OR (tblPersoneelEigenFuncties.BeginDatum<='" & sNow & "' AND tblPersoneelEigenFuncties.EindDatum Is Null)"
        Else
            sWhere = ""
        End If

        ' Grouping by person, department and function collapses records of the same combination
        ' into one row with summed hours; the clause goes into sOrder, which is appended after the
        ' WHERE part.
        sOrder = " GROUP BY PersoonID, tblAfdelingen.Afdeling, tblFuncties.Omschrijving"

        'Voer Query uit
        Dim dtPersoneelAfdeling As New DataTable
        sSQL = sSQL & sWhere & sOrder
        ' ContractUren per group is half the sum of the even-week and odd-week day totals, the
        ' average over one even and one odd week. Example: even week 40 hours, odd week 32 gives
        ' (40 + 32) / 2 = 36.
        PMdb.GetData(sSQL, dtPersoneelAfdeling)

        ' Verwerken funkties per persoon
        ' -----------------------------------------------------------------
        For Each row As DataRow In dtPersoneelAfdeling.Rows
            'Uitlezen Key value pair: PersoonID en PersoonsDatarow
            Dim sPersoonID As String
            Dim drPersoon As DataRow = Nothing
            sPersoonID = row("PersoonID").ToString()

            'Samennemen afdelingen en functies per persoon in PMdtPersoneelTab1
            If htPMdtePersoneelTab1.ContainsKey(sPersoonID) Then
                drPersoon = TryCast(htPMdtePersoneelTab1(sPersoonID), DataRow)
                ' The first row for a person replaces the '-' placeholder; later rows are appended
                ' with ' + '. Example: rows Sales/Advisor and Support/Advisor give Afdeling 'Sales
                ' + Support' and Functie 'Advisor + Advisor', because Afdeling and Functie are
                ' joined separately.
                If drPersoon("Afdeling").ToString = "-" Then
                    'Standaard waarde "-" vervangen door eerste waarde
                    drPersoon("Afdeling") = row("Afdeling")
                Else
                    'Toevoegen aanvullende waarde "Afdeling" met nieuwe waarde "Afdeling"
                    drPersoon("Afdeling") = drPersoon("Afdeling") & " + " & row("Afdeling")
                End If

                If drPersoon("Functie").ToString = "-" Then
                    'Standaard waarde "-" vervangen door eerste waarde
                    drPersoon("Functie") = row("Functie")
                Else
                    'Toevoegen aanvullende waarde "Functie" met nieuwe waarde "Functie"
                    drPersoon("Functie") = drPersoon("Functie") & " + " & row("Functie")
                End If

                ' Hours add up across all of the person's function rows: 36 and 8 give 44. The
                ' placeholder 0 from the base query makes the first addition start from zero.
                drPersoon("ContractUren") = CDec(drPersoon("ContractUren")) + CDec(row("ContractUren"))
            End If
        Next
        ' Commits the merged values as the rows' current state, so the table is bound without
        ' pending modifications.
        PMdtPersoneelTab1.AcceptChanges()

        ' Verwerken contractsoort/personeelssoort per persoon
        ' -----------------------------------------------------------------
        'Query WHERE-clause juist zetten afhankelijk van filter "Actief/Inactief"
        sSQL = " SELECT PersoonID, ContractSoort, MedewerkerSoort AS SoortPersoneel FROM tblPersoneelEigenContracten"
        If optActief.IsChecked Then
            ' Active mode keeps contracts with no end date or one after today; inactive mode reads
            ' every contract.
            sWhere = " WHERE (tblPersoneelEigenContracten.EindDatum Is Null OR tblPersoneelEigenContracten.Einddatum >'" & sNow & "')"
        Else
            sWhere = ""
        End If

        'Voer Query uit
        Dim dtPersoneelContract As New DataTable
        sSQL = sSQL & sWhere
        ' Contract rows are not grouped, so two current contracts of the same kind show that kind
        ' twice in the joined text, e.g. 'A + A'.
        PMdb.GetData(sSQL, dtPersoneelContract)

        For Each row As DataRow In dtPersoneelContract.Rows
            'Uitlezen Key value pair: PersoonID en PersoonsDatarow
            Dim sPersoonID As String
            Dim drPersoon As DataRow = Nothing
            sPersoonID = row("PersoonID").ToString()

            'Samennemen contractsoort en personeelssoort per persoon in PMdtPersoneelTab1
            If htPMdtePersoneelTab1.ContainsKey(sPersoonID) Then
                drPersoon = TryCast(htPMdtePersoneelTab1(sPersoonID), DataRow)
                ' Same placeholder rule as for functions: the first contract replaces '-', later
                ' ones are appended with ' + '. A person with no matching contract keeps '-'.
                If drPersoon("ContractSoort").ToString = "-" Then
                    'Standaard waarde "-" vervangen door eerste waarde
                    drPersoon("ContractSoort") = row("ContractSoort")
                Else
                    'Toevoegen aanvullende waarde "ContractSoort" met nieuwe waarde "ContractSoort"
                    drPersoon("ContractSoort") = drPersoon("ContractSoort") & " + " & row("ContractSoort")
                End If

                If drPersoon("SoortPersoneel").ToString = "-" Then
                    'Standaard waarde "-" vervangen door eerste waarde
                    drPersoon("SoortPersoneel") = row("SoortPersoneel")
                Else
                    'Toevoegen aanvullende waarde "SoortPersoneel" met nieuwe waarde "SoortPersoneel"
                    drPersoon("SoortPersoneel") = drPersoon("SoortPersoneel") & " + " & row("SoortPersoneel")
                End If
            End If
        Next
        PMdtPersoneelTab1.AcceptChanges()

        ' Setting DataContext rebinds lvwPersoneel to the new table; the counts are then
        ' recomputed because every row starts ticked.
        lvwPersoneel.DataContext = PMdtPersoneelTab1

        CountSelectedPersoneel()

    End Sub 'VulPersoneelLijstTab1()

    ''' <summary>
    ''' Walks PMdtPersoneelTab1 once and writes a summary to txtCountSelected: the total, men and
    ''' women over all rows, and for the ticked rows the average age and the totals of contract and
    ''' plan hours. It also enables cmdWord only while at least one row is ticked, so cmdWord_Click
    ''' never starts an export with nothing selected.
    ''' </summary>
    Private Sub CountSelectedPersoneel()
        ' tel hoeveel personeel er in de personeel overzichten lijst zit
        ' geef de tellingen weer en zet de teksten bij de radiobuttons

        Dim iPersoneelTotal As Integer = 0
        Dim iPersoneelMan As Integer = 0
        Dim iPersoneelVrouw As Integer = 0
        Dim iPersoneelAangevinkt As Integer = 0
        Dim sText As String = ""

        ' Holds the sum of the ticked ages, later divided by the number of ticked rows to give the
        ' mean shown with one decimal.
        Dim iMediaanLeeftijd As Double = 0
        Dim iTotalContractUren As Double = 0
        Dim iTotalPlanUren As Double = 0

        Try
            ' Before the first fill the table is Nothing; the For Each then throws, the empty
            ' Catch swallows it and all counts stay 0, so the text reports an empty list and
            ' cmdWord is disabled.
            For Each row As DataRow In PMdtPersoneelTab1.Rows
                iPersoneelTotal = iPersoneelTotal + 1
                ' Aangevinkt holds 'True' or 'False' as text; CBool converts either.
                If CBool(row("Aangevinkt")) Then
                    iPersoneelAangevinkt = iPersoneelAangevinkt + 1
                    ' Empty Leeftijd, ContractUren or PlanUren values are skipped rather than
                    ' converted; the mean below still divides by all ticked rows, so a row without
                    ' Leeftijd adds 0 to the sum but counts in the divisor.
                    If row("Leeftijd").ToString <> "" Then iMediaanLeeftijd = iMediaanLeeftijd + CInt(row("Leeftijd"))
                    If row("ContractUren").ToString <> "" Then iTotalContractUren = iTotalContractUren + CDbl(row("ContractUren"))
                    If row("PlanUren").ToString <> "" Then iTotalPlanUren = iTotalPlanUren + CDbl(row("PlanUren"))
                End If
                ' Any value other than 'Man', including the 'Vrouw' the query produces, is counted
                ' as a woman.
                If row("MV").ToString = "Man" Then
                    iPersoneelMan = iPersoneelMan + 1
                Else
                    iPersoneelVrouw = iPersoneelVrouw + 1
                End If
            Next
        Catch ex As System.Exception

        End Try

        ' bereken statistieken
        '---------------------
        If iPersoneelAangevinkt > 0 Then iMediaanLeeftijd = iMediaanLeeftijd / iPersoneelAangevinkt

        sText = "Aantal personeelsleden in lijst: " & iPersoneelTotal.ToString & " (" & iPersoneelMan.ToString & " mannen en " & iPersoneelVrouw.ToString & " vrouwen)" & Environment.NewLine
        ' Three forms: none ticked adds three blank lines and a notice, more than one lists the
        ' mean age and hour totals, and exactly one gives a short line without statistics.
        If iPersoneelAangevinkt = 0 Then
            sText = sText & Environment.NewLine & Environment.NewLine & Environment.NewLine & "Geen personeelsleden geselecteerd"
        ElseIf iPersoneelAangevinkt > 1 Then
            ' Example: three ticked rows with ages 30, 41 and 44 give a mean of 115 / 3 = 38.3
            ' with N1; contract hours 36, 40 and 24 print as 100.00 with N2, using the current
            ' culture's separators.
            sText = sText & iPersoneelAangevinkt.ToString & " personeelsleden geselecteerd" & Environment.NewLine & "- (gemiddelde leeftijd van alle geselecteerden: " & iMediaanLeeftijd.ToString("N1") & ")" & Environment.NewLine & "- (totaal contracturen van alle geselecteerden: " & iTotalContractUren.ToString("N2") & ")" & Environment.NewLine & "- (totaal planuren van alle geselecteerden: " & iTotalPlanUren.ToString("N2") & ")"
        Else
            sText = sText & "1 personeelslid geselecteerd"
        End If
        txtCountSelected.Text = sText

        Dim dPercentageMannen As Double = iPersoneelMan / iPersoneelTotal
        Dim dPercentageVrouwen As Double = iPersoneelVrouw / iPersoneelTotal

        'Zet "enabled" van "cmdWord" afhankelijk van het aantal geselecteerden
        If iPersoneelAangevinkt < 1 Then
            cmdWord.IsEnabled = False
        Else
            cmdWord.IsEnabled = True
        End If

    End Sub
    'Einde sub CountSelectedPersoneel

    Private Sub MaakAdressenLijst()

        ' Builds a landscape Word document with a four-column table of Aanhef, postal address,
        ' postcode and place, one row per ticked person sorted by Achternaam. The wait cursor
        ' covers the whole run and is reset at the end on both the success and the failure path.
        Me.Cursor = System.Windows.Input.Cursors.Wait
        System.Windows.Input.Mouse.OverrideCursor = Me.Cursor

        ' frmMsg shows progress text; PMmisc.DoEvents is called after each change so the message
        ' window gets a chance to repaint while the Word automation runs.
        Dim frmMsg As New frmMsgBox
        frmMsg.txtMsg.Text = "Bezig met initialisatie van MS Word document..."
        frmMsg.txtProcedureInfo.Text = "De applicatie genereert de gevraagde adressenlijst in MS Word"
        frmMsg.Show()
        PMmisc.DoEvents()

        ' Declared outside the Try so the Catch can pass it to SluitWord; it is still Nothing if
        ' the failure happened before Word was started.
        Dim MyWord As Word.Application = Nothing

        Try

            Dim sMessage As String = ""

            ' MS Word document wordt gevuld met lijst van personeelsadressen
            '
            MyWord = New Word.Application
            Dim MyDoc As Word.Document = Nothing
            '
            ' 1) Ga naar de eerste punt in het document, zet er een header in
            ' 2) maak de header
            MyWord.Documents.Add()
            ' Page setup and footer: the view switches into the footer, types the label and a PAGE
            ' field so each page shows its own number, then returns to the main text before the
            ' title is typed.
            MyWord.ActiveDocument.PageSetup.Orientation = Word.WdOrientation.wdOrientLandscape
            MyWord.ActiveWindow.ActivePane.View.Type = WdViewType.wdPrintPreview
            MyWord.ActiveWindow.ActivePane.View.SeekView = WdSeekView.wdSeekCurrentPageFooter
            MyWord.Selection.ParagraphFormat.Alignment = WdParagraphAlignment.wdAlignParagraphRight
            MyWord.Selection.Font.Size = 10
            MyWord.Selection.Font.Bold = 0
            MyWord.Selection.Font.Italic = 1
            '
            sMessage = "Adressenlijst personeel - pagina "
            MyWord.Selection.TypeText(sMessage)
            MyWord.Selection.Fields.Add(MyWord.Selection.Range, Word.WdFieldType.wdFieldPage)
            MyWord.ActiveWindow.ActivePane.View.SeekView = WdSeekView.wdSeekMainDocument
            ' 3) maak de body
            MyWord.Selection.Font.Size = 12
            ' Title in 12 pt bold underlined; underline is switched off again before the paragraph
            ' break so later text does not inherit it.
            MyWord.Selection.Font.Bold = 1
            MyWord.Selection.Font.Underline = Word.WdUnderline.wdUnderlineSingle
            sMessage = "Adressenlijst personeel"
            MyWord.Selection.TypeText(sMessage)
            MyWord.Selection.Font.Underline = Word.WdUnderline.wdUnderlineNone
            MyWord.Selection.TypeParagraph()
            '
            'Datum aanmaken
            MyWord.Selection.Font.Size = 10
            MyWord.Selection.Font.Bold = 0
            MyWord.Selection.Font.Italic = 1
            sMessage = "Datum export: " & Date.Today.ToLongDateString()
            MyWord.Selection.TypeText(sMessage)
            MyWord.Selection.Font.Italic = False
            MyWord.Selection.TypeParagraph()
            '
            'Exporteur aanmaken
            MyWord.Selection.Font.Size = 10
            MyWord.Selection.Font.Bold = 0
            MyWord.Selection.Font.Italic = 1
            sMessage = "Geëxporteerd door: " & App.PersoneelsID
            MyWord.Selection.TypeText(sMessage)
            MyWord.Selection.Font.Italic = False
            MyWord.Selection.TypeParagraph()
            MyWord.Selection.TypeParagraph()

            ' Document aanmaken met "namen"-tabel waarin de adressen staan
            '
            MyWord.ActiveDocument.Tables.Add(MyWord.Selection.Range, 1, 4)
            ' Tables.Add at the insertion point creates a one-row table with the cursor inside it,
            ' so Selection.Tables(1) is the new table. More rows are added later by moving past
            ' the last cell.
            Dim MyWordTable As Microsoft.Office.Interop.Word.Table = MyWord.Selection.Tables(1)
            MyWordTable.ApplyStyleHeadingRows = True
            MyWordTable.ApplyStyleLastRow = True
            MyWordTable.ApplyStyleFirstColumn = True
            MyWordTable.ApplyStyleLastColumn = True

            'Zet breedte kolommen
            MyWord.Selection.Tables(1).Columns.Item(1).PreferredWidth = 200
            ' The two address text columns get the most room and the postcode column the least.
            MyWord.Selection.Tables(1).Columns.Item(2).PreferredWidth = 200
            MyWord.Selection.Tables(1).Columns.Item(3).PreferredWidth = 75
            MyWord.Selection.Tables(1).Columns.Item(4).PreferredWidth = 150

            'Selecteer 1e cell van 1e rij in table
            MyWord.Selection.SelectRow()

            'Formateer lettertype en verwijder kaders
            MyWord.Selection.Font.Size = 9
            MyWord.Selection.Font.Bold = 0

            ' Font size and border removal are applied to the selected first row before any text
            ' is typed.
            MyWord.Selection.Borders(WdBorderType.wdBorderTop).LineStyle = WdLineStyle.wdLineStyleNone
            MyWord.Selection.Borders(WdBorderType.wdBorderBottom).LineStyle = WdLineStyle.wdLineStyleNone
            MyWord.Selection.Borders(WdBorderType.wdBorderLeft).LineStyle = WdLineStyle.wdLineStyleNone
            MyWord.Selection.Borders(WdBorderType.wdBorderRight).LineStyle = WdLineStyle.wdLineStyleNone
            MyWord.Selection.Borders(WdBorderType.wdBorderVertical).LineStyle = WdLineStyle.wdLineStyleNone

            ' tekst
            'Selecteer 1e cel
            MyWord.Selection.MoveLeft(Word.WdUnits.wdCharacter, 1)

            'Zet gegevens in Table
            Dim iTeller As Integer = 0
            Dim iAantal As Integer = 0

            'Sorteren en filteren van gegevens
            Dim dtRowsAangevinktePersonen() As DataRow = PMdtPersoneelTab1.Select("Aangevinkt=True", "Achternaam")

            ' GetLength(0) is the number of ticked rows, used only for the 'n (van m)' progress
            ' text.
            iAantal = dtRowsAangevinktePersonen.GetLength(0)

            ' Each person fills four cells left to right. MoveRight by wdCell from the last cell
            ' of the table adds a new row, as Tab does in Word, so the table grows by one row per
            ' person and ends with one empty row after the last person.
            For Each row As DataRow In dtRowsAangevinktePersonen
                '
                'Update Tussenstatus:
                iTeller = iTeller + 1
                '
                frmMsg.txtMsg.Text = "Bezig met schrijven van adresregel " + iTeller.ToString() + " (van " + iAantal.ToString() + ") naar document..."
                PMmisc.DoEvents()
                '
                'Schrijven Aanhef
                sMessage = row("Aanhef").ToString
                MyWord.Selection.TypeText(sMessage)
                MyWord.Selection.MoveRight(Word.WdUnits.wdCell)

                'Schrijven Adres
                sMessage = row("PersoneelPostadres").ToString
                ' The postal address fields are written, not the home Adres, Postcode and
                ' Woonplaats; the base query already joined street, house number and addition into
                ' PersoneelPostadres.
                MyWord.Selection.TypeText(sMessage)
                MyWord.Selection.MoveRight(WdUnits.wdCell)

                'Schrijven Postcode
                sMessage = row("PersoneelPostadresPostcode").ToString
                MyWord.Selection.TypeText(sMessage)
                MyWord.Selection.MoveRight(WdUnits.wdCell)

                'Schrijven Plaats
                sMessage = row("PersoneelPostadresPlaats").ToString
                MyWord.Selection.TypeText(sMessage)
                MyWord.Selection.MoveRight(WdUnits.wdCell)

            Next row

            'Verwijderen gridlines/borderlines
            MyWord.ActiveWindow.View.TableGridlines = False

            'Selecteren begin van het document
            MyWord.Selection.HomeKey(WdUnits.wdStory, WdMovementType.wdMove)

            'Set metadata
            MyWord.NormalTemplate.Saved = True
            'Activeren MS Word voorgrondprocessen
            MyWord.Visible = True

            ' kill objects
            MyWord = Nothing

        Catch ex As System.Exception

            ' On any failure the message shows the exception text and SluitWord quits the
            ' half-built Word instance without saving. On success Word was made visible and the
            ' reference dropped, leaving the open document to the user.
            PMmisc.msgBoxError("Er is een fout opgetreden bij het exporteren van gegevens naar MS Word!" _
                             & Environment.NewLine _
                             & Environment.NewLine _
                             & ".NET foutmelding: " & ex.Message _
                               , ex.Message, Me)

            SluitWord(MyWord)

        End Try

        ' Both paths reach here: the progress window closes and the cursor override is cleared.
        frmMsg.Close()

        Me.Cursor = System.Windows.Input.Cursors.Arrow
        System.Windows.Input.Mouse.OverrideCursor = Nothing

    End Sub
    'Einde sub MaakAdressenLijst()

    Private Sub MaakTelefoonLijst()

        ' Same flow as MaakAdressenLijst, with a seven-column table: a bold header row for name,
        ' department, work and private phone, internal number, and work and private mobile, then
        ' one row per ticked person sorted by NaamPersoneel.
        Me.Cursor = System.Windows.Input.Cursors.Wait
        System.Windows.Input.Mouse.OverrideCursor = Me.Cursor

        Dim frmMsg As New frmMsgBox
        frmMsg.txtMsg.Text = "Bezig met initialisatie van MS Word document..."
        frmMsg.txtProcedureInfo.Text = "De applicatie genereert de gevraagde telefoonlijst in MS Word"
        frmMsg.Show()
        PMmisc.DoEvents()

        Dim MyWord As Word.Application = Nothing

        Try

            Dim sMessage As String = ""

            ' MS Word document wordt gevuld met lijst van personeelstelefoons
            '
            MyWord = New Word.Application
            Dim MyDoc As Word.Document = Nothing
            '
            ' 1) Ga naar de eerste punt in het document, zet er een header in
            ' 2) maak de header
            MyWord.Documents.Add()
            MyWord.ActiveDocument.PageSetup.Orientation = Word.WdOrientation.wdOrientLandscape
            MyWord.ActiveWindow.ActivePane.View.Type = WdViewType.wdPrintPreview
            MyWord.ActiveWindow.ActivePane.View.SeekView = WdSeekView.wdSeekCurrentPageFooter
            MyWord.Selection.ParagraphFormat.Alignment = WdParagraphAlignment.wdAlignParagraphRight
            MyWord.Selection.Font.Size = 10
            MyWord.Selection.Font.Bold = 0
            MyWord.Selection.Font.Italic = 1
            '
            sMessage = "Telefoonlijst personeel - pagina "
            MyWord.Selection.TypeText(sMessage)
            MyWord.Selection.Fields.Add(MyWord.Selection.Range, Word.WdFieldType.wdFieldPage)
            MyWord.ActiveWindow.ActivePane.View.SeekView = WdSeekView.wdSeekMainDocument
            ' 3) maak de body
            MyWord.Selection.Font.Size = 12
            MyWord.Selection.Font.Bold = 1
            MyWord.Selection.Font.Underline = Word.WdUnderline.wdUnderlineSingle
            sMessage = "Telefoonlijst personeel"
            MyWord.Selection.TypeText(sMessage)
            MyWord.Selection.Font.Underline = Word.WdUnderline.wdUnderlineNone
            MyWord.Selection.TypeParagraph()
            '
            'Datum aanmaken
            MyWord.Selection.Font.Size = 10
            MyWord.Selection.Font.Bold = 0
            MyWord.Selection.Font.Italic = 1
            sMessage = "Datum export: " & Date.Today.ToLongDateString()
            MyWord.Selection.TypeText(sMessage)
            MyWord.Selection.Font.Italic = False
            MyWord.Selection.TypeParagraph()
            '
            'Exporteur aanmaken
            MyWord.Selection.Font.Size = 10
            MyWord.Selection.Font.Bold = 0
            MyWord.Selection.Font.Italic = 1
            sMessage = "Geëxporteerd door: " & App.PersoneelsID
            MyWord.Selection.TypeText(sMessage)
            MyWord.Selection.Font.Italic = False
            MyWord.Selection.TypeParagraph()
            MyWord.Selection.TypeParagraph()

            ' Document aanmaken met "namen"-tabel waarin de telefoonnummers staan
            '
            MyWord.ActiveDocument.Tables.Add(MyWord.Selection.Range, 1, 7)
            Dim MyWordTable As Microsoft.Office.Interop.Word.Table = MyWord.Selection.Tables(1)
            MyWordTable.ApplyStyleHeadingRows = True
            MyWordTable.ApplyStyleLastRow = True
            MyWordTable.ApplyStyleFirstColumn = True
            MyWordTable.ApplyStyleLastColumn = True

            'Zet breedte kolommen
            MyWord.Selection.Tables(1).Columns.Item(1).PreferredWidth = 140
            ' The name and department columns get 140 each and the five number columns 80 each.
            MyWord.Selection.Tables(1).Columns.Item(2).PreferredWidth = 140
            MyWord.Selection.Tables(1).Columns.Item(3).PreferredWidth = 80
            MyWord.Selection.Tables(1).Columns.Item(4).PreferredWidth = 80
            MyWord.Selection.Tables(1).Columns.Item(5).PreferredWidth = 80
            MyWord.Selection.Tables(1).Columns.Item(6).PreferredWidth = 80
            MyWord.Selection.Tables(1).Columns.Item(7).PreferredWidth = 80

            'Selecteer 1e cell van 1e rij in table
            MyWord.Selection.SelectRow()

            'Formateer lettertype en verwijder kaders
            MyWord.Selection.Font.Size = 9
            MyWord.Selection.Font.Bold = 0

            MyWord.Selection.Borders(WdBorderType.wdBorderTop).LineStyle = WdLineStyle.wdLineStyleNone
            MyWord.Selection.Borders(WdBorderType.wdBorderBottom).LineStyle = WdLineStyle.wdLineStyleNone
            MyWord.Selection.Borders(WdBorderType.wdBorderLeft).LineStyle = WdLineStyle.wdLineStyleNone
            MyWord.Selection.Borders(WdBorderType.wdBorderRight).LineStyle = WdLineStyle.wdLineStyleNone
            MyWord.Selection.Borders(WdBorderType.wdBorderVertical).LineStyle = WdLineStyle.wdLineStyleNone

            ' Tabel-kop
            MyWord.Selection.Font.Size = 9
            ' Header cells are bold; after the last header cell MoveRight creates the first data
            ' row, and the font is reset to non-bold for the data.
            MyWord.Selection.Font.Bold = 1

            'Selecteer 1e cel
            MyWord.Selection.MoveLeft(Word.WdUnits.wdCharacter, 1)

            ' The header labels follow the order in which the loop below writes the seven values
            ' per person; changing one means changing the other.
            MyWord.Selection.TypeText("Naam")
            MyWord.Selection.MoveRight(Word.WdUnits.wdCell)

            MyWord.Selection.TypeText("Afdeling")
            MyWord.Selection.MoveRight(Word.WdUnits.wdCell)

            MyWord.Selection.TypeText("Telefoon zakelijk")
            MyWord.Selection.MoveRight(Word.WdUnits.wdCell)

            MyWord.Selection.TypeText("Telefoon privé")
            MyWord.Selection.MoveRight(Word.WdUnits.wdCell)

            MyWord.Selection.TypeText("Intern telefoonnr")
            MyWord.Selection.MoveRight(Word.WdUnits.wdCell)

            MyWord.Selection.TypeText("Mobiel zakelijk")
            MyWord.Selection.MoveRight(Word.WdUnits.wdCell)

            MyWord.Selection.TypeText("Mobiel privé")
            MyWord.Selection.MoveRight(Word.WdUnits.wdCell)

            ' tekst
            MyWord.Selection.Font.Size = 9
            MyWord.Selection.Font.Bold = 0

            'Zet gegevens in Table

            Dim iTeller As Integer = 0
            Dim iAantal As Integer = 0

            'Sorteren en filteren van gegevens
            Dim dtRowsAangevinktePersonen() As DataRow = PMdtPersoneelTab1.Select("Aangevinkt=True", "NaamPersoneel")
            ' Sorted by NaamPersoneel here, whereas the address list and the per-person report
            ' sort by Achternaam.
            iAantal = dtRowsAangevinktePersonen.GetLength(0)

            For Each row As DataRow In dtRowsAangevinktePersonen

                'Update Tussenstatus:
                iTeller = iTeller + 1

                frmMsg.txtMsg.Text = "Bezig met schrijven van regel " + iTeller.ToString() + " (van " + iAantal.ToString() + ") naar document..."
                PMmisc.DoEvents()

                ' Afdeling shows the merged value, e.g. 'Sales + Support', or '-' when no current
                ' function was found for the person.
                sMessage = row("NaamPersoneel").ToString
                MyWord.Selection.Font.Bold = 0
                MyWord.Selection.TypeText(sMessage)
                MyWord.Selection.MoveRight(WdUnits.wdCell)

                sMessage = row("Afdeling").ToString
                MyWord.Selection.Font.Bold = 0
                MyWord.Selection.TypeText(sMessage)
                MyWord.Selection.MoveRight(WdUnits.wdCell)

                sMessage = row("TelefoonZakelijk").ToString
                MyWord.Selection.Font.Bold = 0
                MyWord.Selection.TypeText(sMessage)
                MyWord.Selection.MoveRight(WdUnits.wdCell)

                sMessage = row("TelefoonPrive").ToString
                MyWord.Selection.Font.Bold = 0
                MyWord.Selection.TypeText(sMessage)
                MyWord.Selection.MoveRight(WdUnits.wdCell)

                sMessage = row("Intern").ToString
                MyWord.Selection.Font.Bold = 0
                MyWord.Selection.TypeText(sMessage)
                MyWord.Selection.MoveRight(WdUnits.wdCell)

                sMessage = row("MobielZakelijk").ToString
                MyWord.Selection.Font.Bold = 0
                MyWord.Selection.TypeText(sMessage)
                MyWord.Selection.MoveRight(WdUnits.wdCell)

                sMessage = row("MobielPrive").ToString
                MyWord.Selection.Font.Bold = 0
                MyWord.Selection.TypeText(sMessage)

                'Formateren van text in laatste cel
                MyWord.Selection.SelectCell()
                ' After typing the last value the cell is selected whole and set to 9 pt non-bold;
                ' MoveRight then leaves the last column and adds the next row.
                MyWord.Selection.Font.Size = 9
                MyWord.Selection.Font.Bold = 0

                MyWord.Selection.MoveRight(WdUnits.wdCell)

            Next row

            'Verwijderen gridlines/borderlines
            MyWord.ActiveWindow.View.TableGridlines = False

            'Selecteren begin van het document
            MyWord.Selection.HomeKey(WdUnits.wdStory, WdMovementType.wdMove)

            'Set metadata
            MyWord.NormalTemplate.Saved = True
            'Activeren MS Word voorgrondprocessen
            MyWord.Visible = True

            ' kill objects
            MyWord = Nothing

        Catch ex As System.Exception

            ' An error after Word started leaves a partly filled document, which SluitWord
            ' discards along with the instance.
            PMmisc.msgBoxError("Er is een fout opgetreden bij het exporteren van gegevens naar MS Word!" _
                             & Environment.NewLine _
                             & Environment.NewLine _
                             & ".NET foutmelding: " & ex.Message _
                               , ex.Message, Me)

            SluitWord(MyWord)

        End Try

        frmMsg.Close()

        Me.Cursor = System.Windows.Input.Cursors.Arrow
        System.Windows.Input.Mouse.OverrideCursor = Nothing

    End Sub
    'Einde sub MaakTelefoonLijst()

    Private Sub MaakVerjaardagsLijst()

        ' Portrait document with one section per calendar month. For each month it reselects the
        ' ticked rows, orders them by day of birth and writes one tab-aligned line for each person
        ' born in that month: date, name with birth year in small type, and department. A month
        ' without matches gets a notice line.
        Me.Cursor = System.Windows.Input.Cursors.Wait
        System.Windows.Input.Mouse.OverrideCursor = Me.Cursor

        Dim frmMsg As New frmMsgBox
        frmMsg.txtMsg.Text = "Bezig met initialisatie van MS Word document..."
        frmMsg.txtProcedureInfo.Text = "De applicatie genereert de gevraagde verjaardaglijst in MS Word"
        frmMsg.Show()
        PMmisc.DoEvents()

        Dim MyWord As Word.Application = Nothing

        Try

            Dim sMessage As String = ""

            ' MS Word document wordt gevuld met lijst van verjaardagen
            '
            MyWord = New Word.Application
            Dim MyDoc As Word.Document = Nothing
            '
            ' 1) Ga naar de eerste punt in het document, zet er een header in
            ' 2) maak de header
            MyWord.Documents.Add()
            ' Portrait, unlike the landscape table lists, because the birthday lines use tab stops
            ' rather than a wide table.
            MyWord.ActiveDocument.PageSetup.Orientation = Word.WdOrientation.wdOrientPortrait
            MyWord.ActiveWindow.ActivePane.View.Type = WdViewType.wdPrintPreview
            MyWord.ActiveWindow.ActivePane.View.SeekView = WdSeekView.wdSeekCurrentPageFooter
            MyWord.Selection.ParagraphFormat.Alignment = WdParagraphAlignment.wdAlignParagraphRight
            MyWord.Selection.Font.Size = 10
            MyWord.Selection.Font.Bold = 0
            MyWord.Selection.Font.Italic = 1
            '
            sMessage = "Verjaardaglijst personeel - pagina "
            MyWord.Selection.TypeText(sMessage)
            MyWord.Selection.Fields.Add(MyWord.Selection.Range, Word.WdFieldType.wdFieldPage)
            MyWord.ActiveWindow.ActivePane.View.SeekView = WdSeekView.wdSeekMainDocument
            ' 3) maak de body
            MyWord.Selection.Font.Size = 12
            MyWord.Selection.Font.Bold = 1
            MyWord.Selection.Font.Underline = Word.WdUnderline.wdUnderlineSingle
            sMessage = "Verjaardaglijst personeel"
            MyWord.Selection.TypeText(sMessage)
            MyWord.Selection.Font.Underline = Word.WdUnderline.wdUnderlineNone
            MyWord.Selection.TypeParagraph()
            '
            'Datum aanmaken
            MyWord.Selection.Font.Size = 10
            MyWord.Selection.Font.Bold = 0
            MyWord.Selection.Font.Italic = 1
            sMessage = "Datum export: " & Date.Today.ToLongDateString()
            MyWord.Selection.TypeText(sMessage)
            MyWord.Selection.Font.Italic = False
            MyWord.Selection.TypeParagraph()
            '
            'Exporteur aanmaken
            MyWord.Selection.Font.Size = 10
            MyWord.Selection.Font.Bold = 0
            MyWord.Selection.Font.Italic = 1
            sMessage = "Geëxporteerd door: " & App.PersoneelsID
            MyWord.Selection.TypeText(sMessage)
            MyWord.Selection.Font.Italic = False
            MyWord.Selection.TypeParagraph()
            MyWord.Selection.TypeParagraph()

            ' Document aanmaken met verjaardagen
            '
            For iMaand As Integer = 1 To 12

                'Uitlezen maand
                '--------------------------------------------------------------------------
                If iMaand = 1 Then sMessage = "Januari"
                ' Month headings are fixed Dutch strings; the dates in the lines use the month
                ' names of the current culture instead.
                If iMaand = 2 Then sMessage = "Februari"
                If iMaand = 3 Then sMessage = "Maart"
                If iMaand = 4 Then sMessage = "April"
                If iMaand = 5 Then sMessage = "Mei"
                If iMaand = 6 Then sMessage = "Juni"
                If iMaand = 7 Then sMessage = "Juli"
                If iMaand = 8 Then sMessage = "Augustus"
                If iMaand = 9 Then sMessage = "September"
                If iMaand = 10 Then sMessage = "Oktober"
                If iMaand = 11 Then sMessage = "November"
                If iMaand = 12 Then sMessage = "December"

                'Schrijven maand header
                MyWord.Selection.TypeParagraph()
                ' Each month heading is 11 pt bold blue; the color goes back to black before the
                ' lines.
                MyWord.Selection.Font.Size = 11
                MyWord.Selection.Font.Bold = 1
                MyWord.Selection.Font.Color = WdColor.wdColorBlue
                MyWord.Selection.TypeText(sMessage)
                MyWord.Selection.TypeParagraph()

                'Zetten van columns, tabs
                MyWord.Selection.Font.Size = 10
                MyWord.Selection.Font.Bold = 1
                MyWord.Selection.Font.Color = WdColor.wdColorBlack

                'Set tab voor datum
                MyWord.Selection.ParagraphFormat.TabStops.Add(MyWord.CentimetersToPoints(2), WdTabAlignment.wdAlignTabRight, WdTabLeader.wdTabLeaderSpaces)
                ' Tab stops: right-aligned at 2 cm so the dates end in one column, left at 2.5 cm
                ' for the name and left at 9 cm for the department. Each line starts with a tab,
                ' so its parts land on these stops. They are added to the current paragraph for
                ' every month and carry into the paragraphs TypeParagraph creates.
                MyWord.Selection.ParagraphFormat.TabStops.Add(MyWord.CentimetersToPoints(2.5), WdTabAlignment.wdAlignTabLeft, WdTabLeader.wdTabLeaderSpaces)
                MyWord.Selection.ParagraphFormat.TabStops.Add(MyWord.CentimetersToPoints(9), WdTabAlignment.wdAlignTabLeft, WdTabLeader.wdTabLeaderSpaces)
                '
                frmMsg.txtMsg.Text = "Bezig met schrijven van datums voor: " + sMessage + "..."
                PMmisc.DoEvents()

                'Sorteren en filteren van gegevens
                Dim dtRowsVerjaardagen() As DataRow = PMdtPersoneelTab1.Select("Aangevinkt=True", "GebDatum")
                ' Re-sorts the ticked rows by day of month only, replacing the GebDatum order from
                ' Select; a missing date sorts as day 0 and is skipped below. Array.Sort is not
                ' stable, so two people born on the same day may come out in either order.
                ' Example: 12 March 1990 and 3 March 1975 come out as 3 then 12.
                Array.Sort(dtRowsVerjaardagen, Function(a As DataRow, b As DataRow) If(a("GebDatum") Is DBNull.Value, 0, CDate(a("GebDatum")).Day).CompareTo(If(b("GebDatum") Is DBNull.Value, 0, CDate(b("GebDatum")).Day)))
                Dim iTeller As Integer = 0

                'Schrijven verjaardagen
                For Each row As DataRow In dtRowsVerjaardagen

                    ' Rows without a birth date are skipped; a value that Convert.ToDateTime
                    ' cannot read is swallowed by the inner Catch, so one bad row does not stop
                    ' the month.
                    If row("GebDatum").ToString <> "" Then
                        Try
                            Dim dVerjaardag As Date = Convert.ToDateTime(row("GebDatum"))
                            ' Only the month is compared, so each person is tested in all twelve
                            ' passes but written in one.
                            If dVerjaardag.Month = iMaand Then
                                'Tellen gevonden verjaardagen
                                iTeller = iTeller + 1
                                'Genereer tekstregel in word
                                MyWord.Selection.Font.Size = 10
                                MyWord.Selection.Font.Bold = 0
                                MyWord.Selection.Font.Italic = 1

                                'Set datum
                                Dim sDate As String = dVerjaardag.ToString("d MMMM")
                                ' Example: born 7 March 1985 gives a tab, '7' with the full month
                                ' name of the current culture, a tab, the name, ' (1985)' in 8 pt,
                                ' a tab and the department.
                                MyWord.Selection.TypeText(vbTab)
                                sMessage = sDate
                                MyWord.Selection.TypeText(sMessage)
                                MyWord.Selection.TypeText(vbTab)

                                'Set naam
                                sMessage = row("NaamPersoneel").ToString
                                MyWord.Selection.TypeText(sMessage)

                                'Set jaartal
                                MyWord.Selection.Font.Size = 8
                                sMessage = "  (" & dVerjaardag.ToString("yyyy") & ")"
                                MyWord.Selection.TypeText(sMessage)

                                'Set afdeling

                                MyWord.Selection.Font.Size = 10
                                MyWord.Selection.TypeText(vbTab)

                                sMessage = row("Afdeling").ToString
                                MyWord.Selection.TypeText(sMessage)
                                MyWord.Selection.TypeParagraph()

                            End If
                        Catch ex As System.Exception

                        End Try
                    End If

                Next row
                '-----
                'Na afloop zoektocht naar verjaardagen: Geen verjaardagen geconstateerd
                If iTeller = 0 Then
                    ' With no birthdays this month, two tabs move the notice to the 2.5 cm name
                    ' stop.
                    MyWord.Selection.Font.Size = 10
                    MyWord.Selection.Font.Bold = 0
                    MyWord.Selection.Font.Italic = 1
                    MyWord.Selection.TypeText(vbTab)
                    MyWord.Selection.TypeText(vbTab)
                    sMessage = "Op basis van selectie: geen verjaardagen in deze maand"
                    MyWord.Selection.TypeText(sMessage)
                    MyWord.Selection.TypeParagraph()
                End If
                'Einde For-do Loop: 
            Next
            'Selecteren eerste pagina, 1e regel
            MyWord.Selection.HomeKey(WdUnits.wdStory, WdMovementType.wdMove)

            'Set metadata
            MyWord.NormalTemplate.Saved = True
            'Activeren MS Word voorgrondprocessen
            MyWord.Visible = True

            ' kill objects
            MyWord = Nothing

        Catch ex As System.Exception

            PMmisc.msgBoxError("Er is een fout opgetreden bij het exporteren van gegevens naar MS Word!" _
                             & Environment.NewLine _
                             & Environment.NewLine _
                             & ".NET foutmelding: " & ex.Message _
                               , ex.Message, Me)

            SluitWord(MyWord)

        End Try

        frmMsg.Close()

        Me.Cursor = System.Windows.Input.Cursors.Arrow
        System.Windows.Input.Mouse.OverrideCursor = Nothing

    End Sub
    'Einde sub MaakVerjaardagsLijst()

    Private Sub MaakVerjaardagsLijstKinderen()

        ' Same month-by-month layout as MaakVerjaardagsLijst, but the dates come from tblKinderen.
        ' For each month it queries the children born in that month, ordered by day, and writes a
        ' child only when its parent's PersoonID belongs to a ticked row of PMdtPersoneelTab1.
        ' Each line shows the child's Roepnaam and birth year, and 'kind van' with the parent's
        ' name.
        Me.Cursor = System.Windows.Input.Cursors.Wait
        System.Windows.Input.Mouse.OverrideCursor = Me.Cursor

        Dim frmMsg As New frmMsgBox
        frmMsg.txtMsg.Text = "Bezig met initialisatie van MS Word document..."
        frmMsg.txtProcedureInfo.Text = "De applicatie genereert de gevraagde verjaardaglijst in MS Word"
        frmMsg.Show()
        PMmisc.DoEvents()

        Dim MyWord As Word.Application = Nothing

        Try

            Dim sMessage As String = ""

            ' MS Word document wordt gevuld met lijst van verjaardagen van kinderen
            '
            MyWord = New Word.Application
            Dim MyDoc As Word.Document = Nothing
            '
            ' 1) Ga naar de eerste punt in het document, zet er een header in
            ' 2) maak de header
            MyWord.Documents.Add()
            ' Portrait, matching the staff birthday list.
            MyWord.ActiveDocument.PageSetup.Orientation = Word.WdOrientation.wdOrientPortrait
            MyWord.ActiveWindow.ActivePane.View.Type = WdViewType.wdPrintPreview
            MyWord.ActiveWindow.ActivePane.View.SeekView = WdSeekView.wdSeekCurrentPageFooter
            MyWord.Selection.ParagraphFormat.Alignment = WdParagraphAlignment.wdAlignParagraphRight
            MyWord.Selection.Font.Size = 10
            MyWord.Selection.Font.Bold = 0
            MyWord.Selection.Font.Italic = 1
            '
            sMessage = "Verjaardaglijst kinderen personeel - pagina "
            MyWord.Selection.TypeText(sMessage)
            MyWord.Selection.Fields.Add(MyWord.Selection.Range, Word.WdFieldType.wdFieldPage)
            MyWord.ActiveWindow.ActivePane.View.SeekView = WdSeekView.wdSeekMainDocument
            ' 3) maak de body
            MyWord.Selection.Font.Size = 12
            MyWord.Selection.Font.Bold = 1
            MyWord.Selection.Font.Underline = Word.WdUnderline.wdUnderlineSingle
            sMessage = "Verjaardaglijst kinderen personeel"
            MyWord.Selection.TypeText(sMessage)
            MyWord.Selection.Font.Underline = Word.WdUnderline.wdUnderlineNone
            MyWord.Selection.TypeParagraph()
            '
            'Datum aanmaken
            MyWord.Selection.Font.Size = 10
            MyWord.Selection.Font.Bold = 0
            MyWord.Selection.Font.Italic = 1
            sMessage = "Datum export: " & Date.Today.ToLongDateString()
            MyWord.Selection.TypeText(sMessage)
            MyWord.Selection.Font.Italic = False
            MyWord.Selection.TypeParagraph()
            '
            'Exporteur aanmaken
            MyWord.Selection.Font.Size = 10
            MyWord.Selection.Font.Bold = 0
            MyWord.Selection.Font.Italic = 1
            sMessage = "Geëxporteerd door: " & App.PersoneelsID
            MyWord.Selection.TypeText(sMessage)
            MyWord.Selection.Font.Italic = False
            MyWord.Selection.TypeParagraph()
            MyWord.Selection.TypeParagraph()

            ' Document aanmaken met verjaardagen
            '
            For iMaand As Integer = 1 To 12

                'Uitlezen maand
                '--------------------------------------------------------------------------
                If iMaand = 1 Then sMessage = "Januari"
                If iMaand = 2 Then sMessage = "Februari"
                If iMaand = 3 Then sMessage = "Maart"
                If iMaand = 4 Then sMessage = "April"
                If iMaand = 5 Then sMessage = "Mei"
                If iMaand = 6 Then sMessage = "Juni"
                If iMaand = 7 Then sMessage = "Juli"
                If iMaand = 8 Then sMessage = "Augustus"
                If iMaand = 9 Then sMessage = "September"
                If iMaand = 10 Then sMessage = "Oktober"
                If iMaand = 11 Then sMessage = "November"
                If iMaand = 12 Then sMessage = "December"

                'Schrijven maand header
                MyWord.Selection.TypeParagraph()
                MyWord.Selection.Font.Size = 11
                MyWord.Selection.Font.Bold = 1
                MyWord.Selection.Font.Color = WdColor.wdColorBlue
                MyWord.Selection.TypeText(sMessage)
                MyWord.Selection.TypeParagraph()

                'Zetten van columns, tabs
                MyWord.Selection.Font.Size = 10
                MyWord.Selection.Font.Bold = 1
                MyWord.Selection.Font.Color = WdColor.wdColorBlack

                'Set tab voor datum
                MyWord.Selection.ParagraphFormat.TabStops.Add(MyWord.CentimetersToPoints(2), WdTabAlignment.wdAlignTabRight, WdTabLeader.wdTabLeaderSpaces)
                MyWord.Selection.ParagraphFormat.TabStops.Add(MyWord.CentimetersToPoints(2.5), WdTabAlignment.wdAlignTabLeft, WdTabLeader.wdTabLeaderSpaces)
                MyWord.Selection.ParagraphFormat.TabStops.Add(MyWord.CentimetersToPoints(9), WdTabAlignment.wdAlignTabLeft, WdTabLeader.wdTabLeaderSpaces)
                '
                frmMsg.txtMsg.Text = "Bezig met schrijven van datums voor: " + sMessage + "..."
                PMmisc.DoEvents()

                '----------------------------------------
                'Ophalen verjaardagsdata per Kind uit DB: Sorteren en filteren van gegevens
                Dim sSQL As String = " SELECT * FROM tblKinderen WHERE Month(GeboortedatumKind)=" & iMaand _
                                   & " ORDER BY Day(GeboortedatumKind)"
                Dim dtKinderen As New DataTable
                ' The month number goes straight into the SQL and the database filters and orders
                ' by day, so no sort is needed here; an empty result leads to the notice line for
                ' the month.
                PMdb.GetData(sSQL, dtKinderen)
                '
                Dim iTeller As Integer = 0

                'Schrijven verjaardagen
                For Each rowKind As DataRow In dtKinderen.Rows
                    'Ophalen PersoonID van ouder
                    Dim iPersoonID As Integer = rowKind("PersoonID")
                    'Ophalen Personeels data van ouder
                    Dim dtRowsVerjaardagsKinderen() As DataRow = PMdtPersoneelTab1.Select("Aangevinkt=True And PersoonID=" & iPersoonID & "")
                    ' Select yields the parent's row only when the parent is in the current list
                    ' and ticked, otherwise nothing and the child is left out. PersoonID is unique
                    ' in the table, so each child is written at most once.
                    For Each row As DataRow In dtRowsVerjaardagsKinderen
                        If rowKind("GeboortedatumKind").ToString <> "" Then
                            Try
                                Dim dVerjaardag As Date = Convert.ToDateTime(rowKind("GeboortedatumKind"))
                                ' The SQL already restricted the month; this repeats the check on
                                ' the converted date.
                                If dVerjaardag.Month = iMaand Then
                                    'Tellen gevonden verjaardagen
                                    iTeller = iTeller + 1
                                    'Genereer tekstregel in word
                                    MyWord.Selection.Font.Size = 10
                                    MyWord.Selection.Font.Bold = 0
                                    MyWord.Selection.Font.Italic = 1

                                    'Set datum
                                    Dim sDate As String = dVerjaardag.ToString("d MMMM")
                                    MyWord.Selection.TypeText(vbTab)
                                    sMessage = sDate
                                    MyWord.Selection.TypeText(sMessage)
                                    MyWord.Selection.TypeText(vbTab)

                                    'Set naam
                                    sMessage = rowKind("RoepnaamKind").ToString
                                    MyWord.Selection.TypeText(sMessage)

                                    'Set jaartal
                                    MyWord.Selection.Font.Size = 8
                                    sMessage = "  (" & dVerjaardag.ToString("yyyy") & ")"
                                    MyWord.Selection.TypeText(sMessage)

                                    'Set ouder
                                    MyWord.Selection.Font.Size = 10
                                    MyWord.Selection.TypeText(vbTab)

                                    ' The parent's NaamPersoneel fills the third tab column, where
                                    ' the staff list puts the department.
                                    sMessage = "kind van: " & row("NaamPersoneel").ToString
                                    MyWord.Selection.TypeText(sMessage)
                                    MyWord.Selection.TypeParagraph()

                                End If

                            Catch ex As System.Exception

                            End Try
                        End If
                    Next
                Next
                '-----
                'Na afloop zoektocht naar verjaardagen: Geen verjaardagen geconstateerd
                If iTeller = 0 Then
                    MyWord.Selection.Font.Size = 10
                    MyWord.Selection.Font.Bold = 0
                    MyWord.Selection.Font.Italic = 1
                    MyWord.Selection.TypeText(vbTab)
                    MyWord.Selection.TypeText(vbTab)
                    sMessage = "Op basis van selectie: geen verjaardagen in deze maand"
                    MyWord.Selection.TypeText(sMessage)
                    MyWord.Selection.TypeParagraph()
                End If
                'Einde For-do Loop: 
            Next
            'Selecteren eerste pagina, 1e regel
            MyWord.Selection.HomeKey(WdUnits.wdStory, WdMovementType.wdMove)

            'Set metadata
            MyWord.NormalTemplate.Saved = True
            'Activeren MS Word voorgrondprocessen
            MyWord.Visible = True

            ' kill objects
            MyWord = Nothing

        Catch ex As System.Exception

            PMmisc.msgBoxError("Er is een fout opgetreden bij het exporteren van gegevens naar MS Word!" _
                             & Environment.NewLine _
                             & Environment.NewLine _
                             & ".NET foutmelding: " & ex.Message _
                               , ex.Message, Me)

            SluitWord(MyWord)

        End Try

        frmMsg.Close()

        Me.Cursor = System.Windows.Input.Cursors.Arrow
        System.Windows.Input.Mouse.OverrideCursor = Nothing

    End Sub
    'Einde sub MaakVerjaardagsLijstKinderen()

    Private Sub MaakPersoneelsLijstWord()

        ' Writes one report page per ticked person, sorted by Achternaam: a heading with Aanhef,
        ' generation date and exporter, then sections for profile, employment, status,
        ' responsibilities, private details, documents, bank, address and contact. Each person
        ' ends with a page break, and the last one is removed after the loop.
        Me.Cursor = System.Windows.Input.Cursors.Wait
        System.Windows.Input.Mouse.OverrideCursor = Me.Cursor

        Dim frmMsg As New frmMsgBox
        frmMsg.txtMsg.Text = "Bezig met initialisatie van MS Word document..."
        frmMsg.txtProcedureInfo.Text = "De applicatie genereert het gevraagde personeelsoverzicht in MS Word"
        frmMsg.Show()
        PMmisc.DoEvents()

        Dim MyWord As Word.Application = Nothing

        Try

            Dim sMessage As String = ""

            ' MS Word document wordt gevuld met een rapport per personeelslid
            '
            MyWord = New Word.Application
            Dim MyDoc As Word.Document = Nothing
            '
            ' 1) Ga naar de eerste punt in het document, zet er een header in
            ' 2) maak de header
            MyWord.Documents.Add()
            MyWord.ActiveDocument.PageSetup.Orientation = Word.WdOrientation.wdOrientPortrait
            MyWord.ActiveWindow.ActivePane.View.Type = WdViewType.wdPrintPreview
            MyWord.ActiveWindow.ActivePane.View.SeekView = WdSeekView.wdSeekCurrentPageFooter
            MyWord.Selection.ParagraphFormat.Alignment = WdParagraphAlignment.wdAlignParagraphRight
            MyWord.Selection.Font.Size = 10
            MyWord.Selection.Font.Bold = 0
            MyWord.Selection.Font.Italic = 1
            '
            sMessage = "Personeelsoverzicht - pagina "
            MyWord.Selection.TypeText(sMessage)
            MyWord.Selection.Fields.Add(MyWord.Selection.Range, Word.WdFieldType.wdFieldPage)
            MyWord.ActiveWindow.ActivePane.View.SeekView = WdSeekView.wdSeekMainDocument
            ' 3) maak de body
            '--------------------------------------------------------------------------------------------------------------------------------
            ' De body wordt per personeelslid opgevuld indien personeelslid is aangevinkt
            '    - naam personeelslid + PersoneelsID
            '    - geboortedatum, nationaliteit, geslacht
            '    - SoFi-nr
            '    - Afdelling, Functie, Aanstelling, Inschaling
            '    - PM-statusinfo
            '    - PM-verantwoordelijkheden
            '    - Adres
            '    - Contactdetails
            '    - Passpoortnummer, ID-bewijs nummer
            '    - Bankdetails 
            '    - Persoonlijke details (Aantal kinderen, BurgelijkeStaat, Partnerinfo)

            'Breng alle aangevinkte personeelsleden in kaart
            Dim iTeller As Integer = 0
            Dim iAantal As Integer = 0

            'Sorteren en filteren van gegevens
            Dim dtRowsAangevinktePersonen() As DataRow = PMdtPersoneelTab1.Select("Aangevinkt=True", "Achternaam")
            iAantal = dtRowsAangevinktePersonen.GetLength(0)

            'For Loop start
            For Each row As DataRow In dtRowsAangevinktePersonen
                'Update Tussenstatus:
                iTeller = iTeller + 1
                '
                frmMsg.txtMsg.Text = "Bezig met schrijven van personeelsrapport " + iTeller.ToString() + " (van " + iAantal.ToString() + ") naar document..."
                PMmisc.DoEvents()
                '
                ' print aanhef
                MyWord.Selection.Font.Size = 10
                ' Each report opens with the Aanhef in 10 pt bold blue; the body below switches to
                ' 9 pt black.
                MyWord.Selection.Font.Bold = 1
                MyWord.Selection.Font.Color = WdColor.wdColorBlue
                sMessage = row("Aanhef").ToString
                MyWord.Selection.TypeText(sMessage)
                MyWord.Selection.TypeParagraph()
                'Font instellen voor gewone text
                MyWord.Selection.Font.Size = 9
                MyWord.Selection.Font.Bold = 0
                ' A left tab at 2 cm is added before each person's first line; every following
                ' line starts with vbTab, so the whole body is indented to that stop.
                MyWord.Selection.Font.Color = WdColor.wdColorBlack
                'Set tab voor datum
                MyWord.Selection.ParagraphFormat.TabStops.Add(MyWord.CentimetersToPoints(2), WdTabAlignment.wdAlignTabLeft, WdTabLeader.wdTabLeaderSpaces)
                'Tab concept datum en maak overzicht gegenereerd op "dit overzicht"/Admin " door: "
                MyWord.Selection.TypeText(vbTab)
                MyWord.Selection.Font.Italic = 1
                sMessage = "Overzicht gegenereerd op: " & Date.Today.ToLongDateString()
                MyWord.Selection.TypeText(sMessage)
                MyWord.Selection.Font.Italic = False
                MyWord.Selection.TypeParagraph()
                '
                MyWord.Selection.TypeText(vbTab)
                MyWord.Selection.Font.Italic = 1
                sMessage = "Door: " & App.PersoneelsID
                MyWord.Selection.TypeText(sMessage)
                MyWord.Selection.TypeParagraph()
                '
                MyWord.Selection.TypeParagraph()
                MyWord.Selection.Font.Italic = False
                '
                ' 1 print Profiel
                MyWord.Selection.TypeText(vbTab)

                ' GebDatum is the raw date column and is formatted here as dd-MM-yyyy. Partner
                ' birth date and document expiry dates were already turned into dd-mm-yyyy text by
                ' CONVERT style 105 in the query and are printed as they are.
                If Not row("GebDatum") Is DBNull.Value Then
                    Dim dGebDat As Date = row("GebDatum")
                    sMessage = "Geboortedatum: " + dGebDat.ToString("dd-MM-yyyy")
                Else
                    sMessage = "Geboortedatum: nb"
                End If
                MyWord.Selection.TypeText(sMessage)
                MyWord.Selection.TypeParagraph()
                '
                MyWord.Selection.TypeText(vbTab)
                ' Nationaliteit is the two-letter ISO code from tblIsoLanden, lower-cased;
                ' Geslacht is the 'Man' or 'Vrouw' text the query derived, lower-cased too.
                sMessage = "Nationaliteit: " + row("Nationaliteit").ToString.ToLower
                MyWord.Selection.TypeText(sMessage)
                MyWord.Selection.TypeParagraph()
                '
                MyWord.Selection.TypeText(vbTab)
                sMessage = "Geslacht: " + row("MV").ToString.ToLower
                MyWord.Selection.TypeText(sMessage)
                MyWord.Selection.TypeParagraph()
                '
                MyWord.Selection.TypeText(vbTab)
                sMessage = "BSN-nr: " + row("Sofinummer").ToString
                ' Pattern used for most fields: an empty value leaves the text equal to the bare
                ' label, and a '-' is appended. Example: empty Sofinummer gives 'BSN-nr: -'.
                If sMessage = "BSN-nr: " Then sMessage = sMessage + "-"
                MyWord.Selection.TypeText(sMessage)
                MyWord.Selection.TypeParagraph()
                MyWord.Selection.TypeParagraph()

                ' 2 print Dienst
                MyWord.Selection.Font.Bold = 1
                MyWord.Selection.TypeText(vbTab)
                sMessage = "Dienst"
                MyWord.Selection.TypeText(sMessage)
                MyWord.Selection.TypeParagraph()
                MyWord.Selection.Font.Bold = 0
                '
                MyWord.Selection.TypeText(vbTab)
                ' Functie and Afdeling carry the merged values from VulPersoneelLijstTab1, such as
                ' 'Sales + Support'; with no current function they still hold the '-' placeholder.
                sMessage = "Functie: " + row("Functie").ToString
                If sMessage = "Functie: " Then sMessage = sMessage + "-"
                MyWord.Selection.TypeText(sMessage)
                MyWord.Selection.TypeParagraph()
                '
                MyWord.Selection.TypeText(vbTab)
                sMessage = "Afdeling: " + row("Afdeling").ToString
                If sMessage = "Afdeling: " Then sMessage = sMessage + "-"
                MyWord.Selection.TypeText(sMessage)
                MyWord.Selection.TypeParagraph()
                '
                MyWord.Selection.TypeText(vbTab)
                sMessage = "Type medewerker: " + row("SoortPersoneel").ToString
                If sMessage = "Type medewerker: " Then sMessage = sMessage + "-"
                MyWord.Selection.TypeText(sMessage)
                MyWord.Selection.TypeParagraph()
                '
                MyWord.Selection.TypeText(vbTab)
                ' Missing dates print 'nb'; a present value converts straight to Date and is
                ' formatted dd-MM-yyyy.
                If Not row("DatumInDienst") Is DBNull.Value Then
                    Dim dDatumInDienst As Date = row("DatumInDienst")
                    sMessage = "Datum in dienst: " + dDatumInDienst.ToString("dd-MM-yyyy")
                Else
                    sMessage = "Datum in dienst: nb"
                End If
                MyWord.Selection.TypeText(sMessage)
                MyWord.Selection.TypeParagraph()
                '
                MyWord.Selection.TypeText(vbTab)
                If Not row("DatumUitDienst") Is DBNull.Value Then
                    Dim dDatumUitDienst As Date = row("DatumUitDienst")
                    sMessage = "Datum uit dienst: " + dDatumUitDienst.ToString("dd-MM-yyyy")
                Else
                    sMessage = "Datum uit dienst: nb"
                End If
                MyWord.Selection.TypeText(sMessage)
                MyWord.Selection.TypeParagraph()
                '
                MyWord.Selection.TypeText(vbTab)
                ' ContractUren is the summed weekly average from the function records, PlanUren
                ' the sum of the seven Plan day columns; both print through ToString without a
                ' format.
                sMessage = "Contracturen p/w: " + row("ContractUren").ToString
                If sMessage = "Contracturen p/w: " Then sMessage = sMessage + "-"
                MyWord.Selection.TypeText(sMessage)
                MyWord.Selection.TypeParagraph()
                '
                MyWord.Selection.TypeText(vbTab)
                sMessage = "Planuren p/w: " + row("PlanUren").ToString
                If sMessage = "Planuren p/w: " Then sMessage = sMessage + "-"
                MyWord.Selection.TypeText(sMessage)
                MyWord.Selection.TypeParagraph()
                '
                MyWord.Selection.TypeText(vbTab)
                sMessage = "Soort contract: " + row("ContractSoort").ToString
                If sMessage = "Soort contract: " Then sMessage = sMessage + "-"
                MyWord.Selection.TypeText(sMessage)
                MyWord.Selection.TypeParagraph()
                MyWord.Selection.TypeParagraph()


                ' 3 print Status PM
                MyWord.Selection.Font.Bold = 1
                MyWord.Selection.TypeText(vbTab)
                sMessage = "PM statussen"
                MyWord.Selection.TypeText(sMessage)
                MyWord.Selection.TypeParagraph()
                MyWord.Selection.Font.Bold = 0
                '
                MyWord.Selection.TypeText(vbTab)
                ' PersoneelsID and Inlognaam get no '-' fallback; the base query already leaves
                ' out rows without PersoneelsID.
                sMessage = "PM personeelsID: " + row("PersoneelsID").ToString
                MyWord.Selection.TypeText(sMessage)
                MyWord.Selection.TypeParagraph()
                '
                MyWord.Selection.TypeText(vbTab)
                sMessage = "PM inlognaam: " + row("Inlognaam").ToString.ToLower
                MyWord.Selection.TypeText(sMessage)
                MyWord.Selection.TypeParagraph()
                MyWord.Selection.TypeParagraph()


                ' 4 print PM verantwoordelijkheden
                MyWord.Selection.Font.Bold = 1
                MyWord.Selection.TypeText(vbTab)
                sMessage = "PM verantwoordelijkheden"
                MyWord.Selection.TypeText(sMessage)
                MyWord.Selection.TypeParagraph()
                MyWord.Selection.Font.Bold = 0
                '
                MyWord.Selection.TypeText(vbTab)
                ' The responsibility columns are read by the App labels the base query used as
                ' aliases, so a label and its column name always match; the value prints as
                ' lower-case 'ja' or 'nee'.
                sMessage = App.sVerantwoordelijkheidAccountant & ": " & row(App.sVerantwoordelijkheidAccountant & "").ToString.ToLower
                MyWord.Selection.TypeText(sMessage)
                MyWord.Selection.TypeParagraph()
                '
                MyWord.Selection.TypeText(vbTab)
                sMessage = App.sVerantwoordelijkheidClientBegeleider & ": " & row(App.sVerantwoordelijkheidClientBegeleider & "").ToString.ToLower
                MyWord.Selection.TypeText(sMessage)
                MyWord.Selection.TypeParagraph()
                '
                MyWord.Selection.TypeText(vbTab)
                sMessage = App.sVerantwoordelijkheidFiscaalAdviseur & ": " & row(App.sVerantwoordelijkheidFiscaalAdviseur & "").ToString.ToLower
                MyWord.Selection.TypeText(sMessage)
                MyWord.Selection.TypeParagraph()
                '
                MyWord.Selection.TypeText(vbTab)
                sMessage = App.sVerantwoordelijkheidDeclarant & ": " & row(App.sVerantwoordelijkheidDeclarant & "").ToString.ToLower
                MyWord.Selection.TypeText(sMessage)
                MyWord.Selection.TypeParagraph()
                '
                MyWord.Selection.TypeText(vbTab)
                sMessage = App.sVerantwoordelijkheidKwaliteitsbeoordelaar & ": " & row(App.sVerantwoordelijkheidKwaliteitsbeoordelaar & "").ToString.ToLower
                MyWord.Selection.TypeText(sMessage)
                MyWord.Selection.TypeParagraph()
                MyWord.Selection.TypeParagraph()

                ' 5 print Privé
                MyWord.Selection.Font.Bold = 1
                MyWord.Selection.TypeText(vbTab)
                sMessage = "Privé"
                MyWord.Selection.TypeText(sMessage)
                MyWord.Selection.TypeParagraph()
                MyWord.Selection.Font.Bold = 0
                '
                MyWord.Selection.TypeText(vbTab)
                ' Lower-cased like the other descriptive fields; empty gives the '-' fallback.
                sMessage = "Burgelijke staat: " + row("BurgelijkeStaat").ToString.ToLower
                If sMessage = "Burgelijke staat: " Then sMessage = sMessage + "-"
                MyWord.Selection.TypeText(sMessage)
                MyWord.Selection.TypeParagraph()
                '
                MyWord.Selection.TypeText(vbTab)
                sMessage = "Echtgenote/partner: " + row("NaamPartner").ToString
                ' Partner birth date and BSN lines appear only when a partner name is present and
                ' the value itself is not empty; without a name only the '-' line is written.
                If sMessage = "Echtgenote/partner: " Then
                    sMessage = sMessage + "-"
                    MyWord.Selection.TypeText(sMessage)
                    MyWord.Selection.TypeParagraph()

                Else
                    MyWord.Selection.TypeText(sMessage)
                    MyWord.Selection.TypeParagraph()

                    If row("GebDatumPartner").ToString <> "" Then
                        MyWord.Selection.TypeText(vbTab)
                        sMessage = "Geboortedatum echtgenote/partner: " + row("GebDatumPartner").ToString
                        MyWord.Selection.TypeText(sMessage)
                        MyWord.Selection.TypeParagraph()
                    End If

                    If row("SofinummerPartner").ToString <> "" Then
                        MyWord.Selection.TypeText(vbTab)
                        sMessage = "BSN echtgenote/partner: " + row("SofinummerPartner").ToString
                        MyWord.Selection.TypeText(sMessage)
                        MyWord.Selection.TypeParagraph()
                    End If

                End If

                MyWord.Selection.TypeText(vbTab)
                ' The base query turns a null Aantal into 0, so '0' is shown as 'geen'.
                If row("AantalKinderen").ToString <> "0" Then
                    sMessage = "Kinderen: " + row("AantalKinderen").ToString
                Else
                    sMessage = "Kinderen: geen"
                End If
                MyWord.Selection.TypeText(sMessage)
                MyWord.Selection.TypeParagraph()
                MyWord.Selection.TypeParagraph()

                ' 6 print Id
                MyWord.Selection.Font.Bold = 1
                MyWord.Selection.TypeText(vbTab)
                sMessage = "Bescheiden"
                MyWord.Selection.TypeText(sMessage)
                MyWord.Selection.TypeParagraph()
                MyWord.Selection.Font.Bold = 0
                '
                MyWord.Selection.TypeText(vbTab)
                sMessage = "Paspoortnummer: " + row("PaspoortNummer").ToString
                ' The passport expiry line is written only when a passport number exists; the
                ' identity card block below follows the same rule.
                If sMessage = "Paspoortnummer: " Then
                    sMessage = sMessage + "-"
                    MyWord.Selection.TypeText(sMessage)
                    MyWord.Selection.TypeParagraph()
                Else
                    MyWord.Selection.TypeText(sMessage)
                    MyWord.Selection.TypeParagraph()
                    MyWord.Selection.TypeText(vbTab)
                    sMessage = "Expiratiedatum paspoort: " + row("ExpDatumPaspoort").ToString
                    If sMessage = "Expiratiedatum paspoort: " Then sMessage = sMessage + "-"
                    MyWord.Selection.TypeText(sMessage)
                    MyWord.Selection.TypeParagraph()
                End If
                '
                MyWord.Selection.TypeText(vbTab)
                sMessage = "Nummer identiteitsbewijs: " + row("IdentiteitsBewijs").ToString
                If sMessage = "Nummer identiteitsbewijs: " Then
                    sMessage = sMessage + "-"
                    MyWord.Selection.TypeText(sMessage)
                    MyWord.Selection.TypeParagraph()
                Else
                    MyWord.Selection.TypeText(sMessage)
                    MyWord.Selection.TypeParagraph()
                    MyWord.Selection.TypeText(vbTab)
                    sMessage = "Expiratiedatum identiteitsbewijs: " + row("ExpDatumIdentiteitsbewijs").ToString
                    If sMessage = "Expiratiedatum identiteitsbewijs: " Then sMessage = sMessage + "-"
                    MyWord.Selection.TypeText(sMessage)
                    MyWord.Selection.TypeParagraph()
                End If
                MyWord.Selection.TypeParagraph()

                ' 7 print Bank
                MyWord.Selection.Font.Bold = 1
                MyWord.Selection.TypeText(vbTab)
                sMessage = "Bank"
                MyWord.Selection.TypeText(sMessage)
                MyWord.Selection.TypeParagraph()
                MyWord.Selection.Font.Bold = 0
                '
                MyWord.Selection.TypeText(vbTab)
                sMessage = "Bank: " + row("Banknaam").ToString
                If sMessage = "Bank: " Then sMessage = sMessage + "-"
                MyWord.Selection.TypeText(sMessage)
                MyWord.Selection.TypeParagraph()
                '
                MyWord.Selection.TypeText(vbTab)
                sMessage = "Rekeningnummer 1: " + row("RekNummer1").ToString
                If sMessage = "Rekeningnummer 1: " Then sMessage = sMessage + "-"
                MyWord.Selection.TypeText(sMessage)
                MyWord.Selection.TypeParagraph()
                '
                MyWord.Selection.TypeText(vbTab)
                sMessage = "Rekeningnummer 2: " + row("RekNummer2").ToString
                If sMessage = "Rekeningnummer 2: " Then sMessage = sMessage + "-"
                MyWord.Selection.TypeText(sMessage)
                MyWord.Selection.TypeParagraph()
                MyWord.Selection.TypeParagraph()

                ' 8 print Adres
                MyWord.Selection.Font.Bold = 1
                MyWord.Selection.TypeText(vbTab)
                sMessage = "Adres"
                MyWord.Selection.TypeText(sMessage)
                MyWord.Selection.TypeParagraph()
                MyWord.Selection.Font.Bold = 0
                '
                MyWord.Selection.TypeText(vbTab)
                sMessage = row("Adres").ToString
                MyWord.Selection.TypeText(sMessage)
                MyWord.Selection.TypeParagraph()
                '
                MyWord.Selection.TypeText(vbTab)
                ' Postcode is upper-cased and followed by the place; the Adres line above already
                ' holds house number and addition from the query.
                sMessage = row("Postcode").ToString.ToUpper + " " + row("Woonplaats").ToString
                MyWord.Selection.TypeText(sMessage)
                MyWord.Selection.TypeParagraph()
                MyWord.Selection.TypeParagraph()

                ' 9 print Bereikbaarheid
                MyWord.Selection.Font.Bold = 1
                MyWord.Selection.TypeText(vbTab)
                sMessage = "Bereikbaarheid"
                MyWord.Selection.TypeText(sMessage)
                MyWord.Selection.TypeParagraph()
                MyWord.Selection.Font.Bold = 0
                '
                MyWord.Selection.TypeText(vbTab)
                sMessage = "Telefoon zakelijk: " + row("TelefoonZakelijk").ToString
                If sMessage = "Telefoon zakelijk: " Then sMessage = sMessage + "-"
                MyWord.Selection.TypeText(sMessage)
                MyWord.Selection.TypeParagraph()
                '
                MyWord.Selection.TypeText(vbTab)
                sMessage = "Telefoon privé: " + row("TelefoonPrive").ToString
                If sMessage = "Telefoon privé: " Then sMessage = sMessage + "-"
                MyWord.Selection.TypeText(sMessage)
                MyWord.Selection.TypeParagraph()
                '
                MyWord.Selection.TypeText(vbTab)
                sMessage = "Telefoon intern: " + row("Intern").ToString
                If sMessage = "Telefoon intern: " Then sMessage = sMessage + "-"
                MyWord.Selection.TypeText(sMessage)
                MyWord.Selection.TypeParagraph()
                '
                MyWord.Selection.TypeText(vbTab)
                sMessage = "Mobiel zakelijk: " + row("MobielZakelijk").ToString
                If sMessage = "Mobiel zakelijk: " Then sMessage = sMessage + "-"
                MyWord.Selection.TypeText(sMessage)
                MyWord.Selection.TypeParagraph()
                '
                MyWord.Selection.TypeText(vbTab)
                sMessage = "Mobiel privé: " + row("MobielPrive").ToString
                If sMessage = "Mobiel privé: " Then sMessage = sMessage + "-"
                MyWord.Selection.TypeText(sMessage)
                MyWord.Selection.TypeParagraph()
                '
                MyWord.Selection.TypeText(vbTab)
                sMessage = "Email zakelijk: "
                MyWord.Selection.TypeText(sMessage)
                '
                If row("EmailZakelijk").ToString <> "" Then
                    sMessage = row("EmailZakelijk").ToString
                    ' Hyperlinks.Add at the insertion point inserts the address as both link
                    ' target and display text. MoveLeft with wdExtend then selects one character
                    ' to the left, that selection is set to 9 pt non-bold, and MoveRight collapses
                    ' it again so the next paragraph starts after the link.
                    MyWord.ActiveDocument.Hyperlinks.Add(MyWord.Selection.Range, sMessage, "", "", sMessage)
                    '
                    MyWord.Selection.MoveLeft(Word.WdUnits.wdCharacter, 1, Word.WdMovementType.wdExtend)
                    '
                    MyWord.Selection.Font.Size = 9
                    MyWord.Selection.Font.Bold = 0
                    MyWord.Selection.MoveRight(Word.WdUnits.wdCharacter, 1, Word.WdMovementType.wdMove)
                Else
                    sMessage = "-"
                    MyWord.Selection.TypeText(sMessage)
                End If
                '
                MyWord.Selection.TypeParagraph()
                MyWord.Selection.TypeText(vbTab)
                sMessage = "Email privé: "
                MyWord.Selection.TypeText(sMessage)
                '
                If row("EmailPrive").ToString <> "" Then
                    sMessage = row("EmailPrive").ToString
                    MyWord.ActiveDocument.Hyperlinks.Add(MyWord.Selection.Range, sMessage, "", "", sMessage)
                    '
                    MyWord.Selection.MoveLeft(Word.WdUnits.wdCharacter, 1, Word.WdMovementType.wdExtend)

                    MyWord.Selection.Font.Size = 9
                    MyWord.Selection.Font.Bold = 0
                    MyWord.Selection.MoveRight(Word.WdUnits.wdCharacter, 1, Word.WdMovementType.wdMove)
                Else
                    sMessage = "-"
                    MyWord.Selection.TypeText(sMessage)
                End If
                '
                MyWord.Selection.TypeParagraph()
                MyWord.Selection.TypeText(vbTab)
                sMessage = "Twitter: "
                MyWord.Selection.TypeText(sMessage)
                '
                If row("TwitterAdres").ToString <> "" Then
                    sMessage = row("TwitterAdres").ToString
                    ' Twitter, LinkedIn and Facebook follow the e-mail pattern: a stored value
                    ' becomes a hyperlink with itself as address and text, an empty one prints
                    ' '-'.
                    MyWord.ActiveDocument.Hyperlinks.Add(MyWord.Selection.Range, sMessage, "", "", sMessage)
                    '
                    MyWord.Selection.MoveLeft(Word.WdUnits.wdCharacter, 1, Word.WdMovementType.wdExtend)
                    '
                    MyWord.Selection.Font.Size = 9
                    MyWord.Selection.Font.Bold = 0
                    MyWord.Selection.MoveRight(Word.WdUnits.wdCharacter, 1, Word.WdMovementType.wdMove)
                Else
                    sMessage = "-"
                    MyWord.Selection.TypeText(sMessage)
                End If
                '
                MyWord.Selection.TypeParagraph()
                MyWord.Selection.TypeText(vbTab)
                sMessage = "LinkedIn: "
                MyWord.Selection.TypeText(sMessage)
                '
                If row("LinkedInAdres").ToString <> "" Then
                    sMessage = row("LinkedInAdres").ToString
                    MyWord.ActiveDocument.Hyperlinks.Add(MyWord.Selection.Range, sMessage, "", "", sMessage)
                    '
                    MyWord.Selection.MoveLeft(Word.WdUnits.wdCharacter, 1, Word.WdMovementType.wdExtend)
                    '
                    MyWord.Selection.Font.Size = 9
                    MyWord.Selection.Font.Bold = 0
                    MyWord.Selection.MoveRight(Word.WdUnits.wdCharacter, 1, Word.WdMovementType.wdMove)
                Else
                    sMessage = "-"
                    MyWord.Selection.TypeText(sMessage)
                End If
                '
                MyWord.Selection.TypeParagraph()
                MyWord.Selection.TypeText(vbTab)
                sMessage = "Facebook: "
                MyWord.Selection.TypeText(sMessage)
                '
                If row("FacebookAdres").ToString <> "" Then
                    sMessage = row("FacebookAdres").ToString
                    MyWord.ActiveDocument.Hyperlinks.Add(MyWord.Selection.Range, sMessage, "", "", sMessage)
                    '
                    MyWord.Selection.MoveLeft(Word.WdUnits.wdCharacter, 1, Word.WdMovementType.wdExtend)
                    '
                    MyWord.Selection.Font.Size = 9
                    MyWord.Selection.Font.Bold = 0
                    MyWord.Selection.MoveRight(Word.WdUnits.wdCharacter, 1, Word.WdMovementType.wdMove)
                Else
                    sMessage = "-"
                    MyWord.Selection.TypeText(sMessage)
                End If
                ' 
                MyWord.Selection.TypeParagraph()
                MyWord.Selection.TypeText(vbTab)
                MyWord.Selection.TypeParagraph()
                MyWord.Selection.TypeParagraph()
                ' Every person, the last included, ends with a page break so the next report
                ' starts on a fresh page.
                MyWord.Selection.InsertBreak(WdBreakType.wdPageBreak)
                'For Loop statement einde
            Next row
            ' _____________________________________________________________________________________________________________________________

            'Laatste pagina-einde verwijderen
            MyWord.Selection.TypeBackspace()
            MyWord.Selection.TypeBackspace()
            'Selecteren begin van het document
            MyWord.Selection.HomeKey(WdUnits.wdStory, WdMovementType.wdMove)
            'Set metadata
            MyWord.NormalTemplate.Saved = True
            'Activeren MS Word voorgrondprocessen
            MyWord.Visible = True
            ' kill objects
            MyWord = Nothing

        Catch ex As System.Exception

            PMmisc.msgBoxError("Er is een fout opgetreden bij het exporteren van gegevens naar MS Word!" _
                             & Environment.NewLine _
                             & Environment.NewLine _
                             & ".NET foutmelding: " & ex.Message _
                               , ex.Message, Me)

            SluitWord(MyWord)

        End Try

        frmMsg.Close()

        Me.Cursor = System.Windows.Input.Cursors.Arrow
        System.Windows.Input.Mouse.OverrideCursor = Nothing

    End Sub
    'Einde sub MaakPersoneelsLijstWord()

    ''' <summary>Closes, without saving, the Word that a failed export started.</summary>
    Private Shared Sub SluitWord(MyWord As Word.Application)
        ' Nothing means Word had not been created when the error occurred, so there is nothing to
        ' close. A failure of Quit itself is swallowed, since the original error has already been
        ' reported.
        If MyWord Is Nothing Then Return
        Try
            MyWord.Quit(WdSaveOptions.wdDoNotSaveChanges)
        Catch
        End Try
    End Sub

    Private Sub cmbEntiteit_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)

        ' Each change of entity rebuilds the list from the database with the current active or
        ' inactive choice, resetting every tick to selected.
        Call VulPersoneelLijstTab1()

    End Sub

    Private Sub cmdSelectAll_Click(sender As Object, e As RoutedEventArgs)
        'alles aanvinken, daarna de tellingen bijwerken

        Try

            ' Writes True into the text column Aangevinkt, where it is stored as 'True'; the bound
            ' ListView follows the row change. Before the first fill the table is Nothing and the
            ' empty Catch ignores the resulting exception.
            For Each row As DataRow In PMdtPersoneelTab1.Rows
                row("Aangevinkt") = True
            Next

        Catch ex As System.Exception

        End Try

        CountSelectedPersoneel()

    End Sub
    'Einde Sub cmdSelectAll_Click
    'Einde procedure
    '------------------------------------------------------------------------------------------

    Private Sub cmdDeSelectAll_Click(sender As Object, e As RoutedEventArgs)
        'alles afvinken, daarna de tellingen bijwerken

        Try

            For Each row As DataRow In PMdtPersoneelTab1.Rows
                ' Same as select-all with False; the recount that follows disables cmdWord.
                row("Aangevinkt") = False
            Next

        Catch ex As System.Exception

        End Try

        CountSelectedPersoneel()

    End Sub
    'Einde Sub cmdDeSelectAll_Click
    'Einde procedure
    '------------------------------------------------------------------------------------------

    Private Sub chkAangevinkt_GotFocus(sender As Object, e As RoutedEventArgs)

    End Sub
    'Einde Sub chkAangevinkt_GotFocus
    'Einde procedure
    '------------------------------------------------------------------------------------------

    Private Sub chkAangevinkt_Click(sender As Object, e As RoutedEventArgs)

        ' Recounts after each checkbox click, so the summary and the enabled state of cmdWord
        ' follow the ticks.
        CountSelectedPersoneel()

    End Sub
    'Einde Sub chkAangevinkt_Click
    'Einde procedure
    '------------------------------------------------------------------------------------------

    Private Sub mnuSetCustomIndexPersoneel_Click(sender As Object, e As RoutedEventArgs)

        ' The same assembly name and window name key is used by the constructor and the two
        ' restore handlers, so the layout saved here is the one they read back.
        Me.Cursor = System.Windows.Input.Cursors.Wait
        System.Windows.Input.Mouse.OverrideCursor = Me.Cursor

        'Het "afvangen" en wegschrijven van de breedte(n) en de volgorde van de kolommen naar de registry
        PMlvwCustomizeColumns.WegschrijvenListViewCustomizedColumnOrder(My.Application.Info.AssemblyName, Me.Name, lvwPersoneel)

        Me.Cursor = System.Windows.Input.Cursors.Arrow
        System.Windows.Input.Mouse.OverrideCursor = Nothing

    End Sub
    'Einde Sub mnuSetCustomIndexPersoneel_Click
    'Einde procedure
    '------------------------------------------------------------------------------------------

    Private Sub mnuShowDefaultIndexPersoneel_Click(sender As Object, e As RoutedEventArgs)

        ' Restores the default column layout of lvwPersoneel through the shared helper, under the
        ' same key.
        PMlvwCustomizeColumns.OphalenListViewDefaultColumnOrder(My.Application.Info.AssemblyName, Me.Name, lvwPersoneel)

    End Sub
    'Einde Sub mnuShowDefaultIndexPersoneel_Click
    'Einde procedure
    '------------------------------------------------------------------------------------------

    Private Sub mnuShowCustomizedIndexPersoneel_Click(sender As Object, e As RoutedEventArgs)

        ' Reapplies the customized layout saved by mnuSetCustomIndexPersoneel_Click under the same
        ' key.
        PMlvwCustomizeColumns.OphalenListViewCustomizedColumnOrder(My.Application.Info.AssemblyName, Me.Name, lvwPersoneel)

    End Sub
    'Einde Sub mnuShowCustomizedIndexPersoneel_Click
    'Einde procedure
    '------------------------------------------------------------------------------------------

    Private Sub lvwPersoneel_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)

    End Sub
    'Einde Sub lvwPersoneel_ContextMenuOpening
    'Einde procedure
    '------------------------------------------------------------------------------------------

    Private Sub cmdWord_Click(sender As Object, e As RoutedEventArgs)
        ' One output runs, chosen by the first checked option in this order: Excel, address list,
        ' phone list, staff birthdays, children's birthdays, children's mail merge, staff mail
        ' merge, per-person Word report. With none checked nothing happens. CountSelectedPersoneel
        ' disables this button while no person is ticked.
        If optPersoneelsGegevensExcel.IsChecked Then
            MaakExcelBestand()
        ElseIf optAdressenlijst.IsChecked Then
            MaakAdressenLijst()
        ElseIf optTelefoonlijst.IsChecked Then
            MaakTelefoonLijst()
        ElseIf optVerjaardagslijst.IsChecked Then
            MaakVerjaardagsLijst()
        ElseIf optVerjaardagslijstKinderen.IsChecked Then
            MaakVerjaardagsLijstKinderen()
        ElseIf optKindGegevensMailMerge.IsChecked Then
            MaakKinderLijstMailMerge()
        ElseIf optPersoneelsGegevensMailMerge.IsChecked Then
            MaakPersoneelsLijstMailMerge()
        ElseIf optPersoneelsGegevensRapport.IsChecked Then
            MaakPersoneelsLijstWord()
        End If

    End Sub
    'Einde Sub cmdWord_Click
    'Einde procedure
    '------------------------------------------------------------------------------------------

    Private Sub frmHelp()

        ' Opens this window's manual page through PMmisc.PM_ShowHelp.
        PMmisc.PM_ShowHelp("http://help.vendor.example/handleiding_pmrecord_flame/personeelskaart.html")

    End Sub
    'Einde sub frmHelp
    'Einde procedure
    '------------------------------------------------------------------------------------------

    Private Sub frmClose()

        Close()

    End Sub
    'Einde Sub frmClose
    'Einde procedure
    '------------------------------------------------------------------------------------------

    Private Sub frmPersoneelsOverzichten_Closing(sender As Object, e As CancelEventArgs)

        'Afvangen afsluiten van toepassing
        App.app_iNumberOfOpenedWindows = App.app_iNumberOfOpenedWindows - 1
        ' The shared count of open windows drops by one on every close. When this was the last
        ' window, the current process is killed, which ends the application at once without
        ' further shutdown code. This handler never sets e.Cancel, so the close itself always goes
        ' ahead.
        If App.app_iNumberOfOpenedWindows = 0 Then
            Dim ThisProcess As System.Diagnostics.Process = System.Diagnostics.Process.GetCurrentProcess
            ThisProcess.Kill()
        End If

    End Sub
    'Einde sub frmPersoneelsOverzichten_Closing
    'Einde procedure
    '------------------------------------------------------------------------------------------


End Class
