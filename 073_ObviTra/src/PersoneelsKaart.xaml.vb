' Code-behind for the personnel card window. It loads the leave requests and the personnel dossier
' (a folder tree plus document records) for the person in txtPersoonID, keeps the weekly
' planned-hours total up to date, mirrors birth country and nationality, and dims empty date
' pickers. It also moves stored ID-document PDFs into a per-person subfolder, builds a map route
' query from the licence holder to the employee, stamps a header on new notes and renders the
' children list. The methods share txtPersoonID.Text as a numeric key (every CInt on it throws if
' it is not numeric), the folder name "<PersoonID> - <sPersoneelsID>" under pub_sPersDos, and the
' PMdt* data tables held on the window. Several LostKeyboardFocus handlers send focus back to an
' earlier field so that tabbing cycles within the form.
Imports System.Data.Odbc
Imports System.IO
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media
Imports BRANODEX.Configuration
Imports BRANODEX.Services

'''<summary>
'''Interaction logic for wndPersoneelsKaart
'''</summary>
Partial Public Class PersonnelCardWindow
    Inherits System.Windows.Window

#Region "Declaratie"

#End Region

#Region "Subs en Functies"

    ''' <summary>
    ''' Fills the leave-request list. Each request is joined to its date rows, and their Uren are
    ''' summed into one AantalUren per request. Because of the inner joins, a request with no date
    ''' rows or an unknown work code is not listed.
    ''' </summary>
    Private Sub VulVerlofAanvraagLijst()

        ' Goedgekeurd shows '-' while a request is not yet handled, and 'Ja'/'Nee' only after
        ' handling. Newest requests come first, then the latest start date.
        Dim sqlVerlofAanvragen As String = " SELECT AanvraagID, PersoonID, DatumAanvraag AS AanvraagDatum, tblWerkcodes.Omschrijving AS AanvraagType, 
                                 IngangsDatum AS Van, EindDatum AS Tot, 
                                 SUM(Uren) AS AantalUren, 
                                 tblPersoneelEigenVerlofAanvragen.Omschrijving AS Omschrijving, 
                                 CASE WHEN Afgehandeld=0 THEN 'Nee' ELSE 'Ja' END AS Afgehandeld, 
                                 CASE WHEN Afgehandeld=0 THEN '-' ELSE (CASE WHEN Goedgekeurd=0 THEN 'Nee' ELSE 'Ja' END) END AS Goedgekeurd 
                                 FROM tblPersoneelEigenVerlofAanvragen 
                                 INNER JOIN tblPersoneelEigenVerlofAanvragenDatums ON tblPersoneelEigenVerlofAanvragenDatums.GekoppeldeAanvraagID = tblPersoneelEigenVerlofAanvragen.AanvraagID
                                 INNER JOIN tblWerkcodes ON tblPersoneelEigenVerlofAanvragen.Werkcode = tblWerkcodes.Werkcode 
                                 WHERE PersoonID=" & CInt(Me.txtPersoonID.Text) & "
                                 GROUP BY AanvraagID, PersoonID, DatumAanvraag, tblWerkcodes.Omschrijving, IngangsDatum, EindDatum, Afgehandeld, Goedgekeurd,
                                 tblPersoneelEigenVerlofAanvragen.Omschrijving
                                 ORDER BY DatumAanvraag DESC, IngangsDatum DESC"

        Dim dtGeselecteerdePersoneel As New DataTable()
        Me._database.GetData(sqlVerlofAanvragen, dtGeselecteerdePersoneel)

        ' The list binds through DataContext, so the XAML bindings read the columns named by the
        ' aliases above.
        Me.lvwVerlofAanvragen.DataContext = dtGeselecteerdePersoneel
    End Sub

    ''' <summary>
    ''' Rebuilds the dossier tree from the person's folder on disk and reloads the matching document
    ''' records. The wait cursor is reset after the Try block, so it is restored on failure as well.
    ''' </summary>
    Private Sub Vul_tvPersDossier()
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor
        DisableMetaData()
        Try
            ' Same folder naming as ActualiserenPDF_v804; with pub_sPersDos "P", PersoonID 12 and
            ' sPersoneelsID "AB" this gives "P\12 - AB".
            Dim sPersDos As String = pub_sPersDos & "\" & Me.txtPersoonID.Text & " - " & Me.sPersoneelsID
            If Not Directory.Exists(sPersDos) Then
                Me.FunctiesLocal.MaakDossier(sPersDos)
            End If
            Me.TreeData = New BRANODEX.TreeViewData(Me.tvPersDossier)
            Me.TreeData.FillTree(sPersDos)
            ' The LEFT JOIN keeps documents whose registrant is not in tblPersoneelEigen; their
            ' RegistrantPersoneelsId is then null. TempID is a constant '-' column for every row.
            Dim sqlTel As String = " SELECT ID, Registrant, Onderwerp, Referentie, Trefwoorden, DatumRegistratie, Opmerkingen, BestandsNaam, BestandsPad, DossierVan, tblPersoneelEigen.PersoneelsId AS RegistrantPersoneelsId, '-' AS TempID FROM tblDocsPersoneel LEFT JOIN tblPersoneelEigen ON tblDocsPersoneel.Registrant = tblPersoneelEigen.PersoonID WHERE DossierVan=" & CInt(Me.txtPersoonID.Text) & ""
            ' A new table is created on each call, so Row_Changed is attached to the new table,
            ' not added again to the old one.
            Me.PMdtDocs = New DataTable()
            Me._database.GetData(sqlTel, Me.PMdtDocs)
            Try
                AddHandler Me.PMdtDocs.RowChanged, New DataRowChangeEventHandler(AddressOf Me.Row_Changed)
            Catch ex As Exception
            End Try
        Catch ex As Exception
            Me.PMmisc.msgBoxError("Fout bij ophalen van dossiergegevens." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Nothing)
        End Try
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Selects the list row that contains the focused description textbox by walking up the visual
    ''' tree to the enclosing ListViewItem and then to its ListView. If either ancestor is missing,
    ''' the null access is caught and the selection stays as it was.
    ''' </summary>
    Private Sub txtColOmschrijving_GotFocus(sender As Object, e As RoutedEventArgs)
        ' WORKAROUND - init the select row in listview
        Try
            Dim o As DependencyObject = CType(sender, DependencyObject)
            Do While (o IsNot Nothing) AndAlso (TypeOf o IsNot ListViewItem)
                o = VisualTreeHelper.GetParent(o)
            Loop
            ' by now, it has to be a list view item. 
            Dim lvi As ListViewItem = CType(o, ListViewItem)
            Do While (o IsNot Nothing) AndAlso (TypeOf o IsNot ListView)
                o = VisualTreeHelper.GetParent(o)
            Loop
            ' my listview
            Dim lv As ListView = CType(o, ListView)
            lv.SelectedItem = lvi.Content
        Catch ex As Exception
        End Try
        ' WORKAROUND - end
    End Sub

    ''' <summary>
    ''' The plan-day textboxes select their whole content on focus, so typing replaces the hours
    ''' instead of appending to them.
    ''' </summary>
    Private Sub txtPlanMa_GotFocus(sender As Object, e As RoutedEventArgs)
        txtPlanMa.SelectAll()
    End Sub

    Private Sub txtPlanDi_GotFocus(sender As Object, e As RoutedEventArgs)
        txtPlanDi.SelectAll()
    End Sub

    Private Sub txtPlanWo_GotFocus(sender As Object, e As RoutedEventArgs)
        txtPlanWoe.SelectAll()
    End Sub

    Private Sub txtPlanDo_GotFocus(sender As Object, e As RoutedEventArgs)
        txtPlanDo.SelectAll()
    End Sub

    Private Sub txtPlanVr_GotFocus(sender As Object, e As RoutedEventArgs)
        txtPlanVrij.SelectAll()
    End Sub

    Private Sub txtPlanZa_GotFocus(sender As Object, e As RoutedEventArgs)
        txtPlanZa.SelectAll()
    End Sub

    Private Sub txtPlanZo_GotFocus(sender As Object, e As RoutedEventArgs)
        txtPlanZo.SelectAll()
    End Sub

    ''' <summary>
    ''' Leaving Sunday, the last plan day, recalculates the total and then moves focus to the
    ''' in-service date on the service tab. The total handler ignores its arguments, so dummy values
    ''' are passed.
    ''' </summary>
    Private Sub txtPlanZo_LostKeyboardFocus(sender As Object, e As KeyboardFocusChangedEventArgs)
        Me.txtPlanMa_LostKeyboardFocus(sender:=0, e:=Nothing)
        Me.tabDienst.Focus()
        Me.dpDatumInDienst.Focus()
    End Sub

    ''' <summary>
    ''' Sums the seven plan-day values. CDbl parses with the current culture, and an empty or
    ''' non-numeric day throws, which shows "Fout!" instead of a total.
    ''' </summary>
    Private Sub txtPlanMa_LostKeyboardFocus(sender As Object, e As KeyboardFocusChangedEventArgs)
        Try
            Dim iUrenTotaal As Double = 0

            iUrenTotaal = CDbl(txtPlanMa.Text) + CDbl(txtPlanDi.Text) + CDbl(txtPlanWoe.Text) + CDbl(txtPlanDo.Text) +
              CDbl(txtPlanVrij.Text) + CDbl(txtPlanZa.Text) + CDbl(txtPlanZo.Text)


            ' Example: 8, 8, 8, 8, 7.5, 0, 0 gives 39.5, shown as "39.50"; a total of 0 shows
            ' "0.00".
            Me.txtPlanUrenTotaal.Text = String.Format("{0:#0.00}", Convert.ToDouble(iUrenTotaal))
        Catch ex As Exception
            Me.txtPlanUrenTotaal.Text = "Fout!"
        End Try
    End Sub

    ''' <summary>
    ''' Caps the end date of every function row at the exit date. An empty end date is filled with
    ''' it, and a later end date is pulled back to it; an earlier end date stays. Example: a
    ''' function ending one month after the chosen exit date gets the exit date.
    ''' </summary>
    Private Sub dpDatumUitDienst_SelectedDateChanged(sender As Object, e As SelectionChangedEventArgs)
        If Me.dpDatumUitDienst.SelectedDate.HasValue AndAlso Not (Me.PMdtFunctiegegevens Is Nothing) Then
            ' vul einddatum in functiegegevens in als deze nog onbekend is, of overschrijf deze als de uitdienstdatum eerder is dan het al ingevulde einddatum
            For Each odrFG As DataRow In Me.PMdtFunctiegegevens.Rows
                If odrFG.Item("Einddatum") Is System.DBNull.Value Then
                    odrFG.Item("Einddatum") = Me.dpDatumUitDienst.SelectedDate
                Else
                    Dim dtEindDatum As Date = CDate(odrFG.Item("Einddatum"))
                    ' SelectedDate is nullable, but the outer check guarantees a value, so this
                    ' comparison is a real True or False.
                    If dtEindDatum > Me.dpDatumUitDienst.SelectedDate Then
                        odrFG.Item("Einddatum") = Me.dpDatumUitDienst.SelectedDate
                    End If
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' With the plan-week grid disabled, the next tab stop is not usable, so focus returns to the
    ''' in-service date on the same tab.
    ''' </summary>
    Private Sub dpDatumUitDienst_LostKeyboardFocus(sender As Object, e As KeyboardFocusChangedEventArgs)
        If Not Me.grdPlanweek.IsEnabled Then
            Me.tabDienst.Focus()
            Me.dpDatumInDienst.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Moves the passport, identity card and driving licence PDFs into an "ID-Bescheiden in PDF"
    ''' subfolder of the person's dossier and rewrites their stored paths. It exits if the dossier
    ''' folder does not exist.
    ''' </summary>
    Private Sub ActualiserenPDF_v804()
        Dim PersDos As String = pub_sPersDos & "\" & Me.txtPersoonID.Text & " - " & Me.sPersoneelsID
        If Not Directory.Exists(PersDos) Then
            Exit Sub
        Else
            'zoek map "ID-Bescheiden in PDF
            PersDos = pub_sPersDos & "\" & Me.txtPersoonID.Text & " - " & Me.sPersoneelsID & "\ID-Bescheiden in PDF"
            ' The migration runs only when the subfolder does not exist yet. Once created, the
            ' subfolder stays even when no paths are found, so a later call does nothing.
            If Not Directory.Exists(PersDos) Then
                Try
                    Directory.CreateDirectory(path:=PersDos)
                Catch ex As Exception
                    Exit Sub
                End Try

                Dim sPad_Paspoort As String
                Dim sPad_Identiteitskaart As String
                Dim sPad_Rijbewijs As String
                Dim sFileName As String
                Dim odrReader As OdbcDataReader
                Dim sqlPadGegevens As String

                sPad_Paspoort = ""
                sPad_Identiteitskaart = ""
                sPad_Rijbewijs = ""
                sFileName = ""
                ' Only rows with at least one stored path are read; the ToString calls below turn
                ' a null column into "".
                sqlPadGegevens = " SELECT PadPDFpaspoort, PadPDFidentiteitsbewijs, PadPDFrijbewijs FROM tblPersoneelEigen WHERE (PadPDFpaspoort Is Not Null OR PadPDFidentiteitsbewijs Is Not Null OR PadPDFrijbewijs Is Not Null) AND PersoonID=" & CInt(Me.txtPersoonID.Text) & ""
                odrReader = Me.SecondDatabase.GetReader(sqlPadGegevens)
                If odrReader.HasRows Then
                    Do While odrReader.Read()
                        sPad_Paspoort = odrReader.Item("PadPDFpaspoort").ToString
                        sPad_Identiteitskaart = odrReader.Item("PadPDFidentiteitsbewijs").ToString
                        sPad_Rijbewijs = odrReader.Item("PadPDFrijbewijs").ToString
                        Try
                            ' Stored paths are relative to pub_sPersDos. The 10-character
                            ' "\Personeel" prefix is stripped first, e.g. "\Personeel\x.pdf"
                            ' becomes "\x.pdf", and then pub_sPersDos & "\x.pdf" is moved.
                            If Not sPad_Paspoort = "" And sPad_Paspoort.Length > 11 Then
                                If sPad_Paspoort.Substring(0, 10) = "\Personeel" Then
                                    sPad_Paspoort = sPad_Paspoort.Substring(10)
                                End If
                                If File.Exists(path:=pub_sPersDos & sPad_Paspoort) Then
                                    sFileName = Path.GetFileName(path:=sPad_Paspoort)
                                    File.Move(sourceFileName:=pub_sPersDos & sPad_Paspoort, destFileName:=PersDos & "\" & sFileName)
                                    ' The new stored path stays relative to pub_sPersDos:
                                    ' "\<PersoonID> - <sPersoneelsID>\ID-Bescheiden in PDF\x.pdf".
                                    ' A file that is not found keeps its (possibly stripped) path.
                                    sPad_Paspoort = "\" & Me.txtPersoonID.Text & " - " & Me.sPersoneelsID & "\ID-Bescheiden in PDF\" & sFileName
                                End If
                            End If
                            If Not sPad_Identiteitskaart = "" And sPad_Identiteitskaart.Length > 11 Then
                                If sPad_Identiteitskaart.Substring(0, 10) = "\Personeel" Then
                                    sPad_Identiteitskaart = sPad_Identiteitskaart.Substring(10)
                                End If
                                If File.Exists(path:=pub_sPersDos & sPad_Identiteitskaart) Then
                                    sFileName = Path.GetFileName(path:=sPad_Identiteitskaart)
                                    File.Move(sourceFileName:=pub_sPersDos & sPad_Identiteitskaart, destFileName:=PersDos & "\" & sFileName)
                                    sPad_Identiteitskaart = "\" & Me.txtPersoonID.Text & " - " & Me.sPersoneelsID & "\ID-Bescheiden in PDF\" & sFileName
                                End If
                            End If
                            If Not sPad_Rijbewijs = "" And sPad_Rijbewijs.Length > 11 Then
                                If sPad_Rijbewijs.Substring(0, 10) = "\Personeel" Then
                                    sPad_Rijbewijs = sPad_Rijbewijs.Substring(10)
                                End If
                                If File.Exists(path:=pub_sPersDos & sPad_Rijbewijs) Then
                                    sFileName = Path.GetFileName(path:=sPad_Rijbewijs)
                                    File.Move(sourceFileName:=pub_sPersDos & sPad_Rijbewijs, destFileName:=PersDos & "\" & sFileName)
                                    sPad_Rijbewijs = "\" & Me.txtPersoonID.Text & " - " & Me.sPersoneelsID & "\ID-Bescheiden in PDF\" & sFileName
                                End If
                            End If
                        Catch ex As Exception
                            ' A failed move leaves the loop; the reader is closed below and
                            ' the paths of files already moved are still stored.
                            Exit Do
                        End Try
                    Loop
                Else
                    ' No stored paths: the reader is closed and nothing is updated.
                    odrReader.Close()
                    Exit Sub
                End If
                odrReader.Close()
                Dim sSQL As String

                ' Update adressen als paden wijzigen
                If sPad_Paspoort <> "" Or sPad_Identiteitskaart <> "" Or sPad_Rijbewijs <> "" Then
                    ' All three columns are written together, including unchanged or empty ones.
                    ' Single quotes are doubled so that names containing an apostrophe stay valid
                    ' SQL literals.
                    sSQL = " UPDATE tblPersoneelEigen SET PadPDFpaspoort='" & sPad_Paspoort.Replace("'", "''") & "', PadPDFidentiteitsbewijs='" & sPad_Identiteitskaart.Replace("'", "''") & "', PadPDFrijbewijs='" & sPad_Rijbewijs.Replace("'", "''") & "' WHERE PersoonID=" & CInt(Me.txtPersoonID.Text) & ""
                    Me._database.ExecSQL(sSQL)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Stores the checkbox state as a per-application setting. IsChecked is nullable, and only an
    ''' explicit False stores "Nee"; checked and indeterminate both store "Ja".
    ''' </summary>
    Private Sub chkNationaliteitGeboorteland_Click(sender As Object, e As RoutedEventArgs)
        Dim AutoMatchGeboorteAndNationality As String = "Ja" ' Default
        If Not Me.chkNationaliteitGeboorteland.IsChecked Then
            AutoMatchGeboorteAndNationality = "Nee"
        End If

        ConfigService.Current.SetVariable(My.Application.Info.AssemblyName, "frmPersoneelskaart", "AutomatischMatchenNationaliteitJN", AutoMatchGeboorteAndNationality)
    End Sub

    ''' <summary>
    ''' While the match checkbox is on, a birth-country choice is copied to nationality. Both combos
    ''' must use the same SelectedValue keys for this to pick the right item.
    ''' </summary>
    Private Sub cmbGeboorteland_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        If Me.cmbGeboorteland.SelectedIndex <> -1 Then
            If Me.chkNationaliteitGeboorteland.IsChecked = True Then
                ' The other combo's handler is detached during the assignment, so it cannot copy
                ' the value back and start a loop between the two handlers.
                RemoveHandler cmbNationaliteit.SelectionChanged, AddressOf cmbNationaliteit_SelectionChanged
                Me.cmbNationaliteit.SelectedValue = Me.cmbGeboorteland.SelectedValue
                AddHandler cmbNationaliteit.SelectionChanged, AddressOf cmbNationaliteit_SelectionChanged
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirror of cmbGeboorteland_SelectionChanged in the other direction, with the same detach and
    ''' reattach of the opposite handler.
    ''' </summary>
    Private Sub cmbNationaliteit_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        If Me.cmbNationaliteit.SelectedIndex <> -1 Then
            If Me.chkNationaliteitGeboorteland.IsChecked = True Then
                RemoveHandler cmbGeboorteland.SelectionChanged, AddressOf cmbGeboorteland_SelectionChanged
                Me.cmbGeboorteland.SelectedValue = Me.cmbNationaliteit.SelectedValue
                AddHandler cmbGeboorteland.SelectionChanged, AddressOf cmbGeboorteland_SelectionChanged
            End If
        End If
    End Sub

    Private Sub txtDatumOverlijden_MouseEnter(sender As Object, e As MouseEventArgs)
        ' Maak textbox en label zichtbaar
        Me.dpDatumOverlijden.Opacity = 1
        Me.lblOverlijdensDatum.Opacity = 1
    End Sub
    ''' <summary>
    ''' Leaving the field restores the dim state through SetOpacity, so it stays fully visible only
    ''' when a date is set; the other date handlers below follow the same pattern.
    ''' </summary>
    Private Sub txtDatumOverlijden_MouseLeave(sender As Object, e As MouseEventArgs)
        ' Maak textbox en label onzichtbaar als het veld leeg is
        Me.SetOpacity(dp:=Me.dpDatumOverlijden, lbl:=Me.lblOverlijdensDatum)
    End Sub
    Private Sub txtDatumOverlijden_LostFocus(sender As Object, e As RoutedEventArgs)
        Me.SetOpacity(dp:=Me.dpDatumOverlijden, lbl:=Me.lblOverlijdensDatum)
    End Sub

    Private Sub dpDatumScheiden_MouseEnter(sender As Object, e As MouseEventArgs)
        ' Maak textbox en label zichtbaar
        Me.dpDatumScheiden.Opacity = 1
        Me.lblScheidingsDatum.Opacity = 1
    End Sub
    Private Sub dpDatumScheiden_MouseLeave(sender As Object, e As MouseEventArgs)
        ' Maak textbox en label onzichtbaar als het veld leeg is
        Me.SetOpacity(dp:=Me.dpDatumScheiden, lbl:=Me.lblScheidingsDatum)
    End Sub
    Private Sub dpDatumScheiden_LostFocus(sender As Object, e As RoutedEventArgs)
        Me.SetOpacity(dp:=Me.dpDatumScheiden, lbl:=Me.lblScheidingsDatum)
    End Sub

    Private Sub txtDatumOverlijdenPartner_MouseEnter(sender As Object, e As MouseEventArgs)
        ' Maak textbox en label zichtbaar
        Me.dpDatumOverlijdenPartner.Opacity = 1
        Me.lblOverlijdensDatumPartner.Opacity = 1
    End Sub
    Private Sub txtDatumOverlijdenPartner_MouseLeave(sender As Object, e As MouseEventArgs)
        ' Maak textbox en label onzichtbaar als het veld leeg is
        Me.SetOpacity(dp:=Me.dpDatumOverlijdenPartner, lbl:=Me.lblOverlijdensDatumPartner)
    End Sub
    Private Sub txtDatumOverlijdenPartner_LostFocus(sender As Object, e As RoutedEventArgs)
        Me.SetOpacity(dp:=Me.dpDatumOverlijdenPartner, lbl:=Me.lblOverlijdensDatumPartner)
    End Sub

    ''' <summary>
    ''' Last field of the partner section: focus wraps to the employee name, and its text is
    ''' selected.
    ''' </summary>
    Private Sub txtTelefoonnummerPartner_LostKeyboardFocus(sender As Object, e As KeyboardFocusChangedEventArgs)
        Me.txtNaamPersoneel.Focus()
        Me.txtNaamPersoneel.SelectAll()
    End Sub

    Private Sub cmbProvincie_LostKeyboardFocus(sender As Object, e As KeyboardFocusChangedEventArgs)
    End Sub

    ''' <summary>
    ''' Copies the residential address fields into the postal-address fields of the single employee
    ''' record. The record table must hold at least one row, because Rows(0) throws on an empty
    ''' table.
    ''' </summary>
    Private Sub imgAdresKopieren_MouseLeftButtonUp(sender As Object, e As MouseButtonEventArgs)
        ' Kopieer adres uit persoonsgegevens naar postadres
        Dim odrRecord5 As DataRow
        odrRecord5 = Me.PMdtMedewerkerRecord.Rows(0)
        odrRecord5("PersoneelPostadres") = odrRecord5("Adres")
        odrRecord5("PersoneelPostadresHuisnummer") = odrRecord5("Huisnummer")
        odrRecord5("PersoneelPostadresHuisnummerToevoeging") = odrRecord5("HuisnummerToevoeging")
        odrRecord5("PersoneelPostadresPostcode") = odrRecord5("Postcode")
        odrRecord5("PersoneelPostadresPlaats") = odrRecord5("Woonplaats")
        NaamConcatenatie()
    End Sub

    ''' <summary>
    ''' Niet opgeslagen wijzigingen (zoals het adres) worden eerst aangeboden om vast te leggen; False bij Annuleren.
    ''' </summary>
    Private Function ActualiseerAdres() As Boolean
        Return CheckWijzigingenJN()
    End Function

    ''' <summary>
    ''' Opens a map route query. The start is the licence holder's address and the destination is
    ''' the employee's address, joined by "+" and each ending with "+NL".
    ''' </summary>
    Private Sub cmdGoogle_Click(sender As Object, e As RoutedEventArgs)
        ' Unsaved changes are offered for saving first, and Cancel aborts before any URL is built.
        If Me.ActualiseerAdres = False Then
            Exit Sub
        Else
            Dim groutestart As String = "http://maps.google.com/maps?q="
            Dim gadresstart As String = ""
            Dim gpostcodestart As String = ""
            Dim gvestigingsplaats As String = ""
            Dim galtadres As String = ""
            Dim gpostcodealt As String = ""
            Dim gvestigingsplaatsalt As String = ""

            gadresstart = LicentieService.Current.Licentiehouder.Adres
            gpostcodestart = LicentieService.Current.Licentiehouder.PostCode
            gvestigingsplaats = LicentieService.Current.Licentiehouder.Plaats

            If Not gadresstart = "" Then
                groutestart = groutestart & gadresstart
            End If

            If Not gvestigingsplaats = "" Or Not gpostcodestart = "" Then
                If Not gvestigingsplaats = "" Then
                    groutestart = groutestart & "+" & gvestigingsplaats
                End If
                If Not gpostcodestart = "" Then
                    gpostcodestart = gpostcodestart.Trim()
                    ' A 6-character postcode gets a space and an upper-case letter pair, e.g.
                    ' "1234ab" becomes "1234 AB".
                    If gpostcodestart.Length = 6 Then
                        gpostcodestart = gpostcodestart.Substring(0, 4) & " " & gpostcodestart.Substring(4, 2).ToUpper
                    End If
                    groutestart = groutestart & "+" & gpostcodestart
                End If
                groutestart = groutestart & "+NL"
            Else
                ' Without a licence city or postcode the start address is dropped too, and the
                ' jump skips "to:", so only the employee's address is searched.
                groutestart = "http://maps.google.com/maps?q="
                GoTo GaVerder
            End If
            groutestart = groutestart & "+" & "to:"

GaVerder:
            If Not Me.txtAdres.Text = "" Then
                galtadres = Me.txtAdres.Text
                If Not Me.txtHuisnummer.Text = "" Then
                    galtadres = galtadres & " " & Me.txtHuisnummer.Text
                End If
                groutestart = groutestart & galtadres
            End If

            If Not Me.txtWoonplaats.Text = "" Or Not Me.txtPostcode.Text = "" Then
                If Not Me.txtWoonplaats.Text = "" Then
                    gvestigingsplaatsalt = Me.txtWoonplaats.Text
                    groutestart = groutestart & "+" & gvestigingsplaatsalt
                End If
                If Not Me.txtPostcode.Text = "" Then
                    gpostcodealt = Me.txtPostcode.Text
                    If gpostcodealt.Length = 6 Then
                        gpostcodealt = gpostcodealt.Substring(0, 4) & " " & gpostcodealt.Substring(4, 2).ToUpper
                    End If
                    groutestart = groutestart & "+" & gpostcodealt
                End If
            Else
                ' The employee needs at least a postcode or a city; otherwise nothing is opened.
                Me.PMmisc.msgBoxInfo("Voer minimaal postcode of vestigingsplaats in!", MessageBoxButton.OK, Me)
                Exit Sub
            End If
            ' Example with a full start: "q=A 1+B+1234 AB+NL+to:C 2+D+5678 CD+NL+t=m".
            groutestart = groutestart & "+" & "NL" & "+" & "t=m"
            ' From here on, any error from launching the URL through Process is ignored.
            On Error Resume Next
            If Not groutestart = "" Then
                Dim google As New Process
                google.StartInfo.FileName = groutestart
                google.Start()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The first click into the notes box only gives it focus and swallows the click. Otherwise the
    ''' click would move the caret away from the position GotFocus sets.
    ''' </summary>
    Private Sub txtKattenbel_PreviewMouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
        Dim tb As TextBox = TryCast(sender, TextBox)
        If Not tb.IsKeyboardFocusWithin Then
            e.Handled = True
            tb.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Each time the notes box gets focus, a header "Door &lt;PersoneelsID&gt; d.d. &lt;now&gt;:"
    ''' and three blank lines are put in front of the existing text. The text from before the edit
    ''' is kept so it can be restored later.
    ''' </summary>
    Private Sub txtKattenbel_GotFocus(sender As Object, e As RoutedEventArgs)
        Me.pub_sNogNietOpgeslagenkattenBel = Me.txtKattenbel.Text
        ' The placeholder text is not kept below the header. It is still saved above, so it comes
        ' back if nothing is typed.
        If Me.txtKattenbel.Text = "Aantekeningen..." Then
            Me.txtKattenbel.Text = ""
        End If
        Dim sAantekening As String
        Dim iCurSelStart As Integer

        sAantekening = "Door " & App.PersoneelsID & " d.d. " & DateTime.Now().ToString & ":"
        ' The caret goes to the header length plus one, which is in the blank lines after the
        ' header, so typing starts under it.
        iCurSelStart = sAantekening.Length + 1
        Me.txtKattenbel.Text = sAantekening & Environment.NewLine & Environment.NewLine & Environment.NewLine & Me.txtKattenbel.Text
        Me.txtKattenbel.SelectionStart = iCurSelStart
        Me.pub_sAangevuldekattenBel = Me.txtKattenbel.Text
    End Sub
    ''' <summary>
    ''' If nothing was typed after the header was inserted, the text before focus is restored, so
    ''' visiting the box leaves no empty header. Focus then wraps to the employee name.
    ''' </summary>
    Private Sub txtKattenbel_LostKeyboardFocus(sender As Object, e As KeyboardFocusChangedEventArgs)
        If Me.txtKattenbel.Text = Me.pub_sAangevuldekattenBel Then
            Me.txtKattenbel.Text = Me.pub_sNogNietOpgeslagenkattenBel
        End If
        Me.txtNaamPersoneel.Focus()
    End Sub

    ''' <summary>
    ''' An empty date picker and its label are dimmed to 0.2 opacity; a picker with a date is fully
    ''' shown.
    ''' </summary>
    Private Sub SetOpacity(dp As BRANODEX.DatePicker, lbl As TextBlock)
        If Not dp.SelectedDate.HasValue Then
            dp.Opacity = 0.2
            lbl.Opacity = 0.2
        Else
            dp.Opacity = 1
            lbl.Opacity = 1
        End If
    End Sub

    Private Sub chkKinderen_Click(sender As Object, e As RoutedEventArgs)
        Me.GetKindGegevens()
    End Sub

    ''' <summary>
    ''' Opens the children window modally for this person, with the card dimmed to 0.8 while it is
    ''' open. The child data is reloaded after it closes, so changes made there show up.
    ''' </summary>
    Private Sub cmdKindGegevens_Click(sender As Object, e As RoutedEventArgs)
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor
        Me.Opacity = 0.8
        Dim f As New ChildCardWindow
        f.parentFormPersoneelsKaart = Me
        f.frmHeader.Title = "Kind(eren) van: " & Me.txtNaamPersoneel.Text
        f.pub_iPersoonID = CInt(Me.txtPersoonID.Text)
        f.ShowDialog()
        Me.GetKindGegevens()
        Me.Opacity = 1
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub
    ''' <summary>
    ''' Builds the read-only children text, one entry per row followed by a blank line. Format: "-
    ''' &lt;roepnaam&gt; &lt;tussenvoegsels in lower case&gt; &lt;achternaam&gt;  (geb: dd-MM-yyyy)
    ''' - BSN: &lt;bsn&gt;".
    ''' </summary>
    Private Sub Edit_Kindlijstje_in_Tab2()
        Dim sTxt As String = ""
        If Me.PMdtKinderen.Rows.Count > 0 Then
            For Each odrKinderen As DataRow In Me.PMdtKinderen.Rows
                Try
                    ' A child with a death date is prefixed with a marker character instead of "-
                    ' ".
                    If Not odrKinderen.Item("DatumOverlijdenKind").ToString() = "" Then
                        sTxt = sTxt & ChrW(8224) & " " & odrKinderen.Item("RoepnaamKind").ToString()
                    Else
                        sTxt = sTxt & "- " & odrKinderen.Item("RoepnaamKind").ToString()
                    End If
                    If Not odrKinderen.Item("TussenvoegselsKind").ToString() = "" Then
                        sTxt = sTxt & " " & odrKinderen.Item("TussenvoegselsKind").ToString().ToLower()
                    End If
                    If Not odrKinderen.Item("GeboortedatumKind").ToString() = "" Then
                        Dim dtGebDat As DateTime = CDate(odrKinderen.Item("GeboortedatumKind"))
                        Dim sGebDat As String = dtGebDat.ToString("dd-MM-yyyy")
                        sTxt = sTxt & " " & odrKinderen.Item("AchternaamKind").ToString() & "  (geb: " & sGebDat & ")"
                    Else
                        sTxt = sTxt & " " & odrKinderen.Item("AchternaamKind").ToString()
                    End If
                    If Not odrKinderen.Item("BSNKind").ToString() = "" Then
                        sTxt = sTxt & " - BSN: " & odrKinderen.Item("BSNKind").ToString().ToLower()
                    End If
                    sTxt = sTxt & Environment.NewLine & Environment.NewLine
                Catch ex As Exception
                End Try
            Next
        Else
            Me.txtKinderen.Text = ""
        End If
        ' An empty table also ends here with "", so the box is cleared in both cases.
        Me.txtKinderen.Text = sTxt
    End Sub

    ''' <summary>
    ''' Leaving the children checkbox moves focus to the partner name field.
    ''' </summary>
    Private Sub chkKinderen_LostKeyboardFocus(sender As Object, e As KeyboardFocusChangedEventArgs)
        Me.txtNaamPartner.Focus()
    End Sub

#End Region

End Class
