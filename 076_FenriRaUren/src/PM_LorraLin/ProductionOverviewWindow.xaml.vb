' Loads day registrations for a date range and customer type, then fills the window's filter combo
' boxes with the distinct customers, declarants and entities found in them. Clicking either
' customer-type checkbox stores the chosen type in priv_KlantenTypeValue and in configuration,
' then calls VulCriteriaLijstjes. VulCriteriaLijstjes rebuilds the period clause in
' priv_sqlWHEREperiode and reloads the shared _productionData table. It then calls each
' Vul…Lijstje method, which reads only that table, so they must run after it is loaded.
Namespace FenriRaUren
Partial Public Class ProductionOverviewWindow
  Inherits System.Windows.Window




  ''' <summary>
  ''' Both checkboxes share this handler and are told apart by Name. Unchecking one forces the other
  ''' back on, so a click cannot leave both cleared. For example, organisations checked and private
  ''' customers unchecked gives Organisaties.
  ''' </summary>
  Private Sub chkKlantenOrganisaties_Click(sender As Object, e As System.Windows.RoutedEventArgs)

    ' CType throws if the handler is attached to anything other than a CheckBox.
    Dim rb As System.Windows.Controls.CheckBox = CType(sender, System.Windows.Controls.CheckBox)
    Dim iKlantenType As Integer

    If rb.Name = "chkKlantenOrganisaties" Then
      ' IsChecked is a nullable Boolean, so an indeterminate (Nothing) state makes Not yield
      ' Nothing, and the If does not fire.
      If Not rb.IsChecked Then
        Me.chkKLantenParticulieren.IsChecked = True
      End If
    Else
      If Not rb.IsChecked Then
        Me.chkKlantenOrganisaties.IsChecked = True
      End If
    End If

    ' Beide is the default, so iKlantenType still has a value when no branch below matches, such
    ' as when one box is indeterminate.
    iKlantenType = KlantenType.Beide
    If (Me.chkKlantenOrganisaties.IsChecked = True AndAlso Me.chkKLantenParticulieren.IsChecked = True) OrElse (Me.chkKlantenOrganisaties.IsChecked = False AndAlso Me.chkKLantenParticulieren.IsChecked = False) Then
      iKlantenType = KlantenType.Beide
      Me.priv_KlantenTypeValue = KlantenType.Beide
    ElseIf Me.chkKlantenOrganisaties.IsChecked = True AndAlso Me.chkKLantenParticulieren.IsChecked = False Then
      iKlantenType = KlantenType.Organisaties
      Me.priv_KlantenTypeValue = KlantenType.Organisaties
    ElseIf Me.chkKlantenOrganisaties.IsChecked = False AndAlso Me.chkKLantenParticulieren.IsChecked = True Then
      iKlantenType = KlantenType.Particulieren
      Me.priv_KlantenTypeValue = KlantenType.Particulieren
    End If

    ' The same integer stored in priv_KlantenTypeValue is persisted, under section "PM-Record",
    ' "frmDagRegistratie", key "KlantenType".
    BRANODEX.Configuration.ConfigService.Current.SetVariable(Of Integer)("PM-Record", "frmDagRegistratie", "KlantenType", iKlantenType)

    ' The data is reloaded so every combo reflects the new customer type at once.
    VulCriteriaLijstjes()
  End Sub


  Private Sub VulCriteriaLijstjes()
    ' OverrideCursor is cleared so that the window's own Cursor is the one shown.
    Me.Cursor = System.Windows.Input.Cursors.Wait
    System.Windows.Input.Mouse.OverrideCursor = Nothing

    Dim datVan As DateTime = DateTime.MinValue
    Dim datTot As DateTime = DateTime.MinValue
    ' Both dates must parse. On empty or invalid text, CDate throws and the method returns after
    ' restoring the cursor, leaving _productionData and all combos as they were.
    Try
      datVan = CDate(txtDatumVan.Text)
      datTot = CDate(txtDatumTot.Text)
    Catch ex As Exception
      Me.Cursor = System.Windows.Input.Cursors.Arrow
      System.Windows.Input.Mouse.OverrideCursor = Nothing
      Exit Sub ' datVan en datTot zijn leeg; mag niet.
    End Try
    Dim strDatumVan As String = Me.PMFuncties.sGetQueryDatumString(datVan)
    Dim strDatumTot As String = Me.PMFuncties.sGetQueryDatumString(datTot)
    ' The clause is kept in a field. BETWEEN includes both boundary dates.
    priv_sqlWHEREperiode = " WHERE (tblDagRegistraties.Datum BETWEEN '" & strDatumVan & "' AND '" & strDatumTot & "')"

    ' Beide adds no condition. Rows with a null IsParticulier match both single-type filters, so
    ' registrations without a customer record appear under either choice.
    Dim sqlKlantenType As String = ""
    If Me.priv_KlantenTypeValue = KlantenType.Particulieren Then
      sqlKlantenType = " AND (IsParticulier<>0 OR IsParticulier Is Null)"
    ElseIf Me.priv_KlantenTypeValue = KlantenType.Organisaties Then
      sqlKlantenType = " AND (IsParticulier=0 OR IsParticulier Is Null)"
    End If

    ' The LEFT JOINs keep registrations that have no matching customer, article, employee, entity,
    ' work code or agreement, and those columns come back null. GROUP BY over every selected
    ' column collapses identical rows into one.
    Dim s2 As String = " SELECT Klanten.IsParticulier, tblDagRegistraties.Datum, AfspraakID, tblFactuurafspraken.Naam AS AfspraakNaam, tblDagRegistraties.Jaarcode, tblPersoneelEigen.PersoonID AS MedewerkerID, tblPersoneelEigen.PersoneelsId AS Medewerker, tblPersoneelEigen.NaamPersoneel AS MedewerkerNaam, tblPersoneelEigen_1.PersoonID AS DeclarantID, tblPersoneelEigen_1.PersoneelsId AS Declarant, tblPersoneelEigen_1.NaamPersoneel AS DeclarantNaam, tblDagRegistraties.RelatieID, KlantNr, Zoekcode, BedrijfsNaam, tblDagRegistraties.EntiteitID, tblEntiteiten.Entiteit AS EntiteitNaam, WerkcodeID as Werkcode, tblWerkcodes.Omschrijving AS WerkcodeOmschrijving, tblWerkcodegroepen.ID AS WerkcodegroepID, tblWerkcodegroepen.Naam AS Categorie, tblDagRegistraties.ArtikelID, tblArtikelen.Code As Artikelcode, tblArtikelen.Omschrijving AS ArtikelOmschrijving " & _
                     "FROM ((((((((tblDagRegistraties LEFT JOIN tblNAW ON tblDagRegistraties.RelatieID = tblNAW.RelatieID) LEFT JOIN Klanten ON tblDagRegistraties.RelatieID = Klanten.RelatieID) LEFT JOIN tblArtikelen ON tblDagRegistraties.ArtikelID = tblArtikelen.ID) LEFT JOIN tblPersoneelEigen ON tblDagRegistraties.PersoonID = tblPersoneelEigen.PersoonID) LEFT JOIN tblPersoneelEigen AS tblPersoneelEigen_1 ON Klanten.Declarant = tblPersoneelEigen_1.PersoonID) LEFT JOIN tblEntiteiten ON tblDagRegistraties.EntiteitID=tblEntiteiten.ID) LEFT JOIN tblWerkcodes ON tblDagRegistraties.WerkcodeID = tblWerkcodes.Werkcode) LEFT JOIN tblWerkcodegroepen ON tblWerkcodegroepen.ID = tblWerkcodes.WerkcodegroepID) LEFT JOIN tblFactuurafspraken ON tblDagRegistraties.AfspraakID = tblFactuurafspraken.ID" + priv_sqlWHEREperiode + sqlKlantenType + " " & _
                     "GROUP BY Klanten.IsParticulier, tblDagRegistraties.Datum, AfspraakID, tblFactuurafspraken.Naam, tblDagRegistraties.Jaarcode, tblPersoneelEigen.PersoonID, tblPersoneelEigen.PersoneelsId, tblPersoneelEigen.NaamPersoneel, tblPersoneelEigen_1.PersoonID, tblPersoneelEigen_1.PersoneelsId, tblPersoneelEigen_1.NaamPersoneel, tblDagRegistraties.RelatieID, KlantNr, Zoekcode, BedrijfsNaam, tblDagRegistraties.EntiteitID, tblEntiteiten.Entiteit, WerkcodeID, tblWerkcodes.Omschrijving, tblWerkcodegroepen.ID, tblWerkcodegroepen.Naam, tblDagRegistraties.ArtikelID, Code, tblArtikelen.Omschrijving"

    ' A fresh table replaces the previous result, so stale rows from an earlier period or type
    ' never remain.
    _productionData = New DataTable
    PMdb.GetData(s2, _productionData)

    ' Each filler reads _productionData independently, so their relative order does not matter.
    VulKlantenLijstjes()
    VulDeclarantenLijstje()
    Call VulEntiteitenLijstje()
    Call VulMedewerkerLijstje()
    Call VulVerslagJaarLijstjes()
    Call VulAfspraakLijstje()
    Call VulArtikelcodeLijstjes()
    Call VulWerkcodeLijstjes()
    Call VulWerkcodegroepLijstje()

    Me.Cursor = System.Windows.Input.Cursors.Arrow
    System.Windows.Input.Mouse.OverrideCursor = Nothing
  End Sub


  ''' <summary>
  ''' Builds one row per distinct customer from _productionData, skipping rows without a RelatieID.
  ''' The chkKlantNr checkbox decides whether the search code or the customer number is the sort
  ''' key, Zoekwaarde. AvgWhatever averages RelatieID within a group whose rows all share that
  ''' RelatieID, so it equals the id itself.
  ''' </summary>
  Private Sub VulKlantenLijstjes()
    Try
      Dim PMdtVan As New DataTable
      Dim PMdtTot As New DataTable
      Dim NameColumn As String = "" : Dim AltNameColumn As String = ""

      ' An unchecked box sorts by ZoekCode. A checked box, or an indeterminate one (Not Nothing is
      ' treated as false), takes the Else branch and sorts by KlantNr.
      If Not Me.chkKlantNr.IsChecked Then
        NameColumn = "ZoekCode" : AltNameColumn = "KlantNr"
      Else
        NameColumn = "KlantNr" : AltNameColumn = "Zoekcode"
      End If
      Dim result As Object
      result = _productionData.AsEnumerable().Where(Function(v) v.Field(Of Integer?)("RelatieID").HasValue).GroupBy(Function(v) New With {Key .IsParticulier = v.Field(Of Boolean?)("IsParticulier"), Key .RelatieID = v.Field(Of Integer?)("RelatieID"), Key .Zoekwaarde = v.Field(Of String)(NameColumn), Key .Reservewaarde = v.Field(Of String)(AltNameColumn), Key .Zoekcode = v.Field(Of String)("Zoekcode"), Key .KlantNr = v.Field(Of String)("KlantNr"), Key .BedrijfsNaam = v.Field(Of String)("BedrijfsNaam")}, Function(v) v, Function(klant, rowz) _
                                      New With {.IsParticulier = klant.IsParticulier, .RelatieID = klant.RelatieID, .Zoekwaarde = klant.Zoekwaarde, .Reservewaarde = klant.Reservewaarde, .Zoekcode = klant.Zoekcode, .KlantNr = klant.KlantNr, .BedrijfsNaam = klant.BedrijfsNaam, .AvgWhatever = rowz.Average(Function(row) row.Field(Of Integer)("RelatieID"))}).OrderBy(Function(g) g.Zoekwaarde).[Select](Function(grp) New With {Key .IsParticulier = grp.IsParticulier, Key .RelatieID = grp.RelatieID, Key .Zoekwaarde = grp.Zoekwaarde, Key .Reservewaarde = grp.Reservewaarde, Key .Zoekcode = grp.Zoekcode, Key .KlantNr = grp.KlantNr, Key .BedrijfsNaam = grp.BedrijfsNaam, Key .AvgWhatever = grp.AvgWhatever})
      ' The query is held in result as a deferred query, so each conversion enumerates it again
      ' and produces its own table.
      PMdtVan = Me.LINQToDataTable(result)
      PMdtTot = Me.LINQToDataTable(result)

      'WAAROM TWEE DATATABLES??
      'Merk op dat ze dezelfde datasource gebruiken. Dit betekent dat wanneer je
      'een van deze twee combobox data wijzigt, dit ook gelijk verandert in de andere combobox.
      'Om dit te voorkomen heb je een andere datasource nodig voor elk van deze 2 combo's.

      If PMdtVan.Rows.Count > 0 Then
        Me.cmbKlantVan.DataContext = PMdtVan
        ' The selected value is the RelatieID column. An index of -1 leaves both combos without a
        ' preselected customer.
        Me.cmbKlantVan.SelectedValuePath = PMdtVan.Columns("RelatieID").ToString
        Me.cmbKlantVan.SelectedIndex = -1
        Me.cmbKlantTot.DataContext = PMdtTot
        Me.cmbKlantTot.SelectedValuePath = PMdtTot.Columns("RelatieID").ToString
        Me.cmbKlantTot.SelectedIndex = -1
      Else
        ' An empty result unbinds both combos, so no customers from a previous load remain. Any
        ' exception in this method leaves the earlier bindings untouched.
        Me.cmbKlantVan.DataContext = Nothing
        Me.cmbKlantTot.DataContext = Nothing
      End If
    Catch viewException As Exception
    End Try
  End Sub

  ''' <summary>
  ''' DeclarantID comes through the Klanten.Declarant join, so rows whose customer or declarant is
  ''' missing are skipped. Each declarant appears once, sorted by personnel code, and AvgWhatever
  ''' again equals the group's own id.
  ''' </summary>
  Private Sub VulDeclarantenLijstje()
    Try
      Dim PMdt2 As New DataTable
      Dim result As Object
      result = _productionData.AsEnumerable.Where(Function(v) v.Field(Of Integer?)("DeclarantID").HasValue).GroupBy(Function(v) New With {Key .DeclarantID = v.Field(Of Integer?)("DeclarantID"), Key .PersoneelsId = v.Field(Of String)("Declarant"), Key .NaamPersoneel = v.Field(Of String)("DeclarantNaam")}, Function(g) g, Function(declarant, subRows) _
                                      New With {.DeclarantID = declarant.DeclarantID, .PersoneelsId = declarant.PersoneelsId, .NaamPersoneel = declarant.NaamPersoneel, .AvgWhatever = subRows.Average(Function(subRow) subRow.Field(Of Integer)("DeclarantID"))}).OrderBy(Function(g) g.PersoneelsId).[Select](Function(grp) New With {Key .DeclarantID = grp.DeclarantID, Key .PersoneelsId = grp.PersoneelsId, Key .NaamPersoneel = grp.NaamPersoneel, Key .AvgWhatever = grp.AvgWhatever})
      PMdt2 = Me.LINQToDataTable(result)

      If PMdt2.Rows.Count > 0 Then
        Me.cmbDeclarant.DataContext = PMdt2
        Me.cmbDeclarant.SelectedValuePath = PMdt2.Columns("DeclarantID").ToString
        ' No declarant is preselected after a reload.
        Me.cmbDeclarant.SelectedIndex = -1
      Else
        Me.cmbDeclarant.DataContext = Nothing
      End If
    Catch viewException As Exception
    End Try
  End Sub

  ''' <summary>
  ''' Lists each distinct entity found in the loaded registrations, sorted by name. Rows without an
  ''' EntiteitID are left out.
  ''' </summary>
  Private Sub VulEntiteitenLijstje()
    Try
      Dim PMdt2 As New DataTable
      Dim result As Object
      result = _productionData.AsEnumerable.Where(Function(v) v.Field(Of Integer?)("EntiteitID").HasValue).GroupBy(Function(v) New With {Key .EntiteitID = v.Field(Of Integer?)("EntiteitID"), Key .EntiteitNaam = v.Field(Of String)("EntiteitNaam")}, Function(g) g, Function(entiteit, subRows) _
                                      New With {.EntiteitID = entiteit.EntiteitID, .EntiteitNaam = entiteit.EntiteitNaam, .AvgWhatever = subRows.Average(Function(subRow) subRow.Field(Of Integer)("EntiteitID"))}).OrderBy(Function(g) g.EntiteitNaam).[Select](Function(grp) New With {Key .EntiteitID = grp.EntiteitID, Key .EntiteitNaam = grp.EntiteitNaam, Key .AvgWhatever = grp.AvgWhatever})
      PMdt2 = Me.LINQToDataTable(result)

      If PMdt2.Rows.Count > 0 Then
        Me.cmbEntiteit.DataContext = PMdt2
        ' The combo shows the entity name but yields EntiteitID as its selected value.
        Me.cmbEntiteit.DisplayMemberPath = PMdt2.Columns("EntiteitNaam").ToString
        Me.cmbEntiteit.SelectedValuePath = PMdt2.Columns("EntiteitID").ToString
        Me.cmbEntiteit.SelectedIndex = -1
      Else
        ' With no entities in the period, the combo is unbound rather than keeping old entries.
        Me.cmbEntiteit.DataContext = Nothing
      End If
    Catch viewException As Exception
    End Try
  End Sub

End Class
End Namespace
