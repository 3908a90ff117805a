' Handles the menu and button commands of the relation-dossier window. These cover managing the
' dossier root location and folder schema, switching to another relation or back to the one first
' opened, showing statistics, repairing file names, deleting duplicate, single or empty file
' registrations, and storing or restoring the registration list's column layout. Most handlers
' follow one pattern: run a modal dialog or a folder or database operation, then show the shared
' progress form priv_frm, let it paint with PMmisc.DoEvents, call LoadDossier and hide the form.
' The dossier folder is always priv_sDigDos, a backslash and priv_sZoekCode, and pub_iRelatieID
' must belong to that search code, so code that switches relation sets both. Several failure paths
' close the window, and the Closing handler at the end kills the process.
Imports System.ComponentModel
Imports System.Data
Imports System.IO
Imports System.Reflection
Imports System.Windows
Imports System.Windows.Input
Imports System.Windows.Controls
Imports BRANODEX.File.Registration
Imports BRANODEX.CompositeControls
Imports BRANODEX.Services


Partial Public Class frmRelatieDossier
    Inherits System.Windows.Window
    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Opens the dossier management dialog modally and reloads from the new root if the dialog
    ''' reports one. It then checks that this relation's folder exists under the current root and,
    ''' if it does not, offers to generate it from the schema linked to the relation.
    ''' </summary>
    Private Sub mnuBeheerDigDos_Click(sender As Object, e As RoutedEventArgs)

        Me.Cursor = Cursors.Wait
        ' Mouse.OverrideCursor forces the wait cursor over the whole application, not just this
        ' window, until it is set back to Nothing below.
        Mouse.OverrideCursor = Me.Cursor
        Me.Opacity = 0.8


        Dim BeheerDigitaalDossier As New DigitalDossierWindow
        BeheerDigitaalDossier.parentFormRelatieDossier = Me
        Me.ShowInTaskbar = False
        BeheerDigitaalDossier.ShowDialog()

        ' An empty string means the dialog left the location unchanged; any other value is taken
        ' as the new dossier root.
        If BeheerDigitaalDossier.pub_sDigDosChanged <> "" Then
            priv_sDigDos = BeheerDigitaalDossier.pub_sDigDosChanged
            priv_frm.txtProcedureInfo.Text = "De applicatie zoekt bestanden, mappen en registraties"
            priv_frm.txtMsg.Text = "Bezig met ophalen en analyseren van het dossier op de gewijzigde locatie..."
            priv_frm.Show()
            ' Lets the progress form paint before LoadDossier occupies the UI thread; the same
            ' step precedes each LoadDossier call in this file.
            PMmisc.DoEvents()
            Call LoadDossier()
            priv_frm.Hide()
        End If

        ' Built after the possible root change, so the check runs against the new location; root
        ' D:\Dossiers with search code ABC gives D:\Dossiers\ABC.
        Dim sCheckDossierFolder As String = priv_sDigDos & "\" & priv_sZoekCode
        Try

            ' The schema number comes from tblNAW and its name from tblExplFoldersParent. Both
            ' lookups run even when the folder exists, and an exception from either lands in the
            ' Catch and closes the window.
            Dim iDossierSchemaID As Integer = PMdb.GetValue("DossierSchemaNr", "tblNAW", "RelatieID=" & pub_iRelatieID)
            Dim sDossierSchemaNaam As String = PMdb.GetValue("DossierSchemaNaam", "tblExplFoldersParent", "DossierSchemaID=" & iDossierSchemaID).ToString
            If Not Directory.Exists(sCheckDossierFolder) Then
                ' Clears the storage-location tree so it no longer shows the contents of a folder
                ' that is gone.
                Me.tvOpslagLocatie.Items.Clear()
                ' Answering No closes the window. Answering Yes generates the folder structure
                ' from the linked schema.
                If (PMmisc.msgBoxInfo("Op de naam (zoekcode) van deze relatie is geen digitaal dossier meer aangetroffen! Mogelijk heeft u dit verwijderd." & _
                                            System.Environment.NewLine & System.Environment.NewLine & "Het gekoppelde dossierschema is: '" & sDossierSchemaNaam & "'." & System.Environment.NewLine & _
                                            System.Environment.NewLine & "Wilt u het dossier nú laten genereren op basis van het geldende schema?", MessageBoxButton.YesNo, Me) = Windows.Forms.DialogResult.No) Then
                    Me.Close()
                Else
                    ' When MaakDossier returns False the window closes. When it returns True the
                    ' freshly generated folder is loaded.
                    If Not priv_PMdigDos.MaakDossier(PMdb, priv_sDigDos, priv_sZoekCode, iDossierSchemaID, -1) Then
                        Me.Close()
                    Else
                        priv_frm.txtProcedureInfo.Text = "De applicatie zoekt bestanden, mappen en registraties"
                        priv_frm.txtMsg.Text = "Bezig met ophalen en analyseren van het nieuw gegenereerde dossier..."
                        priv_frm.Show()
                        PMmisc.DoEvents()
                        Call LoadDossier()
                        priv_frm.Hide()
                    End If
                End If
            End If

        Catch ex As Exception
            Me.Close()
        End Try

        ' Runs on every path through this handler, including after Close was requested, using the
        ' folder path computed before the checks.
        getKlantTypeInfo(sCheckDossierFolder)

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' The view model is handed over only through DataContext, and nothing is read back after the
    ''' dialog closes.
    ''' </summary>
    Private Sub mnuRegistratieinstellingen_Click(sender As Object, eventArgs As RoutedEventArgs)
        Dim viewModel As New SettingsViewModel()
        Dim view As New SettingsView() With {
            .DataContext = viewModel
        }
        view.ShowDialog()
    End Sub


    Private Sub MnuDocMakerinstellingen_Click(sender As Object, e As RoutedEventArgs)

        ' Dims the window while the modal settings form is open; the opacity is set back to 1 once
        ' it returns.
        Me.Opacity = 0.8
        Me.Cursor = Cursors.Wait
        ' OverrideCursor is cleared rather than set, so the wait cursor applies only to this
        ' window and not to the settings form.
        Mouse.OverrideCursor = Nothing
        Dim DocMakerSettings As New BRANODEX.File.DocMaker.frmDocMakerInstellingen
        DocMakerSettings.ShowDialog()
        Me.Opacity = 1
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

    Private Sub mnuOnderhoudKlantenDossiers_Click(sender As Object, e As RoutedEventArgs)

        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        ' This dialog returns no change flag here, so the dossier is reloaded unconditionally
        ' after it closes.
        Dim DefaultMapstructuurKlanten As New FolderStructureWindow
        DefaultMapstructuurKlanten.parentFormRelatieDossier = Me
        Me.ShowInTaskbar = False
        DefaultMapstructuurKlanten.ShowDialog()

        priv_frm.txtProcedureInfo.Text = "De applicatie zoekt bestanden, mappen en registraties"
        priv_frm.txtMsg.Text = "Bezig met verversen van dossiergegevens..."
        priv_frm.Show()
        PMmisc.DoEvents()
        Call LoadDossier()
        priv_frm.Hide()

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

    Private Sub cmdRelatieInfo_Click(sender As Object, e As RoutedEventArgs)

        ' Any exception while opening the relation info window is swallowed, so a failure shows
        ' the user nothing.
        Try
            Dim DetailRelatieInfo As New BRANODEX.frmRelatieInfo
            DetailRelatieInfo.pub_iRelatieID = Me.pub_iRelatieID
            DetailRelatieInfo.ShowDialog()

        Catch ex As Exception

        End Try

    End Sub

    Private Sub btnStatistiek_Click(sender As Object, e As RoutedEventArgs)

        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        ' Same folder rule as the other handlers: the current root plus the current search code.
        Dim sCheckDossierFolder As String = priv_sDigDos & "\" & priv_sZoekCode


        'Haal statistieken op
        Dim sStatistieTxt As String = FunctiesLocal.sGetDossierStatistieken(PMdb, pub_iRelatieID, priv_sZoekCode, sCheckDossierFolder, Me.PointToScreen(Mouse.GetPosition(Me)))

        ' The cursor is restored before the message box, so the result is not shown under a wait
        ' cursor.
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

        If sStatistieTxt = "" Then
            sStatistieTxt = "Geen statistieken gevonden!"
        End If

        PMmisc.msgBoxInfo(sStatistieTxt & System.Environment.NewLine & System.Environment.NewLine, MessageBoxButton.OK, Me)

    End Sub

    ''' <summary>
    ''' Lets the user pick another relation and switches this window to that relation's dossier. If
    ''' the folder is missing it can generate it first.
    ''' </summary>
    Private Sub mnuKlantenDossiers_Click(sender As Object, e As RoutedEventArgs)

        Try

            Dim _frmRelatieSelecteren As New ZoekRelatie()
            Try
                ' A native structured exception (SEHException) from the picker is logged and shown
                ' as a system error, and any other exception is ignored. In both cases execution
                ' continues and reads CurrentRelatie.
                _frmRelatieSelecteren.ShowDialog()
            Catch sehEx As System.Runtime.InteropServices.SEHException
                Me.Cursor = System.Windows.Input.Cursors.Arrow
                Mouse.OverrideCursor = Nothing
                LoggingService.Current.Log(sehEx)
                BRANODEX.CompositeControls.Show.Dialog.Error("Er is een systeemfout opgetreden.", sehEx.ToString(), Nothing)
            Catch ex As Exception

            End Try

            ' ID 0 means no relation was chosen. Choosing the relation already shown also changes
            ' nothing.
            If _frmRelatieSelecteren.CurrentRelatie.ID = 0 Then
                Exit Sub
            Else
                If _frmRelatieSelecteren.CurrentRelatie.ID = pub_iRelatieID Then
                    Exit Sub
                Else
                    ' The new relation is written into both fields before the folder check.
                    ' Declining, failing creation or a failed lookup resets them to the relation
                    ' shown just before, whose dossier stays loaded.
                    Dim iVorigeRelatieID As Integer = pub_iRelatieID
                    Dim sVorigeZoekCode As String = priv_sZoekCode
                    pub_iRelatieID = _frmRelatieSelecteren.CurrentRelatie.ID
                    priv_sZoekCode = _frmRelatieSelecteren.CurrentRelatie.Zoekcode
                    Try
                        ' Built from the newly assigned search code, so the check targets the
                        ' chosen relation's folder.
                        Dim strCheckDossierFolder As String = priv_sDigDos & "\" & priv_sZoekCode
                        Dim iDossierSchemaID As Integer = PMdb.GetValue("DossierSchemaNr", "tblNAW", "RelatieID=" & pub_iRelatieID)
                        Dim sDossierSchemaNaam As String = PMdb.GetValue("DossierSchemaNaam", "tblExplFoldersParent", "DossierSchemaID=" & iDossierSchemaID).ToString
                        'Is de map corresponderend met de opgegeven zoekcode wel aanwezig?
                        If Not Directory.Exists(strCheckDossierFolder) Then
                            If (PMmisc.msgBoxInfo("Op de naam (zoekcode) van deze relatie is geen digitaal dossier aangetroffen!" & _
                                              System.Environment.NewLine & System.Environment.NewLine & _
                                              "Het gekoppelde dossierschema is: '" & sDossierSchemaNaam & "'." & _
                                              System.Environment.NewLine & System.Environment.NewLine & _
                                              "U kunt het dossier nu genereren, maar zorg er dan wel voor, dat u zeker weet dat het juiste dossierschema is gekoppeld! Zoniet, controleer of bewerk dan eerst de gegevens onder 'Beheer - Digitaal dossier'." & _
                                              System.Environment.NewLine & System.Environment.NewLine & _
                                              "Wilt u het dossier nú laten genereren?", MessageBoxButton.YesNo, Me) = Windows.Forms.DialogResult.No) Then
                                priv_sZoekCode = sVorigeZoekCode
                                pub_iRelatieID = iVorigeRelatieID
                                Exit Sub
                            Else
                                If Not priv_PMdigDos.MaakDossier(PMdb, priv_sDigDos, priv_sZoekCode, iDossierSchemaID, -1) Then
                                    priv_sZoekCode = sVorigeZoekCode
                                    pub_iRelatieID = iVorigeRelatieID
                                    Exit Sub
                                End If
                            End If
                        End If
                    Catch ex As Exception
                        pub_iRelatieID = iVorigeRelatieID
                        priv_sZoekCode = sVorigeZoekCode
                        Exit Sub
                    End Try

                    ' Reached only when the folder already existed or was just generated; the
                    ' dossier is then reloaded for the new relation pair.
                    priv_frm.txtProcedureInfo.Text = "De applicatie zoekt bestanden, mappen en registraties"
                    priv_frm.txtMsg.Text = "Bezig met ophalen en analyseren van het volledige dossier..."
                    priv_frm.Show()
                    PMmisc.DoEvents()
                    LoadDossier()
                    priv_frm.Hide()

                End If
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Returns to the relation the application was started with, stored in App. Whether it is
    ''' already active is decided by comparing search codes only.
    ''' </summary>
    Private Sub mnuOorspronkelijkDossier_Click(sender As Object, e As RoutedEventArgs)

        If priv_sZoekCode = App.pub_sZoekCode Then
            'Oorspronkelijk geselecteerde relatie is actief: doe niets
        Else
            priv_frm.txtProcedureInfo.Text = "De applicatie zoekt bestanden, mappen en registraties"
            priv_frm.txtMsg.Text = "Bezig met ophalen en analyseren van het oorspronkelijk aangeroepen dossier..."
            priv_frm.Show()
            PMmisc.DoEvents()
            ' Search code and relation ID are assigned together before LoadDossier, so the loader
            ' sees a matching pair.
            priv_sZoekCode = App.pub_sZoekCode
            pub_iRelatieID = App.pub_iRelatieID
            LoadDossier()
            priv_frm.Hide()
        End If

    End Sub

    ''' <summary>
    ''' Repairs file names first in the dossier folder and then in the database, and reloads the
    ''' dossier only if at least one file was counted as repaired.
    ''' </summary>
    Private Sub mnuRepareerBestandsNamen_Click(sender As Object, e As RoutedEventArgs)

        If (PMmisc.msgBoxInfo("Incorrecte tekens in bestandsnamen kunnen leiden tot corruptie en vastlopen van queries en zoekopdrachten. " _
                  & "Deze procedure controleert alle opgeslagen bestanden in het dossier en verwijdert evt. fouten. " _
                  & "Gekoppelde bestandsregistraties in de database worden daarbij automatisch aangepast." & _
                    System.Environment.NewLine & System.Environment.NewLine & _
                  "Zorg ervoor, dat er geen bestanden in het dossier zijn geopend en dat niemand in het dossier aan het werk is (ook niet via Windows Verkenner!). De duur van de procedure is afhankelijk van de omvang van het dossier." & _
                    System.Environment.NewLine & System.Environment.NewLine & _
                  "Wilt u doorgaan?", MessageBoxButton.YesNo, Me) = Windows.Forms.DialogResult.No) Then
            Exit Sub
        Else

            'Bestandsnamen repareren in Windows
            priv_frm.txtProcedureInfo.Text = "De applicatie controleert bestanden"
            priv_frm.Show()

            ' The counter and the report text are read after both repair calls to build the
            ' summary, so they start at zero and empty for each run.
            priv_iFileCounter = 0
            priv_sInfoTextRepareerbestandsNamen = ""
            Try
                ' A False result hides the progress form and ends silently, and the database step
                ' is skipped.
                If RepareerBestandsNamenInWindows(priv_sDigDos & "\" & priv_sZoekCode) = False Then
                    priv_frm.Hide()
                    Exit Sub
                End If

            Catch ex As Exception
                priv_frm.Hide()
                Me.Cursor = Cursors.Arrow
                Mouse.OverrideCursor = Nothing
                PMmisc.msgBoxError("Fout bij wijzigen van bestandsnaam in Windows." & _
                System.Environment.NewLine & _
                System.Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
                Exit Sub

            End Try

            'Bestandsnamen repareren in database

            Try
                ' Runs only after the folder step returned without failing, so the database
                ' registrations follow the names as they now stand on disk.
                RepareerBestandsNamenInDataBase(pub_iRelatieID)
            Catch ex As Exception
                priv_frm.Hide()
                Me.Cursor = Cursors.Arrow
                Mouse.OverrideCursor = Nothing
                PMmisc.msgBoxError("Fout bij wijzigen van bestandsnaam in database." & _
                System.Environment.NewLine & _
                System.Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
                Exit Sub
            End Try

            priv_frm.Hide()

            ' A count of 1 gets a singular header. A count of 3 gives "De applicatie heeft 3
            ' bestandsnamen gerepareerd:", then a blank line, then the collected text.
            If priv_iFileCounter <> 0 Then
                If priv_iFileCounter = 1 Then
                    priv_sInfoTextRepareerbestandsNamen = "De applicatie heeft 1 bestandsnaam gerepareerd:" _
                    & System.Environment.NewLine & System.Environment.NewLine & priv_sInfoTextRepareerbestandsNamen
                Else
                    priv_sInfoTextRepareerbestandsNamen = "De applicatie heeft " & priv_iFileCounter.ToString & " bestandsnamen gerepareerd:" _
                    & System.Environment.NewLine & System.Environment.NewLine & priv_sInfoTextRepareerbestandsNamen
                End If
                priv_frm.txtProcedureInfo.Text = "De applicatie herlaadt het dossier"
                priv_frm.txtMsg.Text = "Er zijn bestanden gewijzigd: bezig met opnieuw ophalen van bestandsgegevens..."
                priv_frm.Show()
                PMmisc.DoEvents()
                'Dossier vernieuwen
                LoadDossier()
                priv_frm.Hide()
            Else
                ' With nothing repaired the collected text is replaced entirely and no reload
                ' takes place.
                priv_sInfoTextRepareerbestandsNamen = "De applicatie heeft geen bestandsnamen hoeven repareren."
            End If

            PMmisc.msgBoxInfo(priv_sInfoTextRepareerbestandsNamen, MessageBoxButton.OK, Me)

        End If

    End Sub


    ''' <summary>
    ''' Permanently removes duplicate registrations of this relation. The confirmation has no owner
    ''' window.
    ''' </summary>
    Private Sub mnuDubbeleRegistraties_Click(sender As Object, e As RoutedEventArgs)
        'Hier kunnen de registraties worden ontdubbeld

        If (PMmisc.msgBoxInfo("U staat op het punt meervoudige (dubbele) registraties uit dit dossier te verwijderen. " _
                              & "U kunt deze handeling later NIET ongedaan maken!" & _
                          System.Environment.NewLine & System.Environment.NewLine & _
                          "Weet u zeker dat u  door wilt gaan?", MessageBoxButton.YesNo, Nothing) = Windows.Forms.DialogResult.No) Then
            Exit Sub
        End If
        Me.Cursor = Cursors.Wait
        ' Only this window's cursor shows waiting; the application-wide override stays cleared.
        Mouse.OverrideCursor = Nothing

        Try
            ' The message appears only on True, but LoadDossier below runs for True and False
            ' alike. An exception skips the reload.
            If VerwijderDubbeleRegistratiesInDataBase(pub_iRelatieID) = True Then
                ' Shows priv_sInfoTextRepareerbestandsNamen, the same field the file-name repair
                ' uses for its report, so its content is whatever it last held when this runs.
                PMmisc.msgBoxInfo(priv_sInfoTextRepareerbestandsNamen & System.Environment.NewLine & System.Environment.NewLine, MessageBoxButton.OK, Me)
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            PMmisc.msgBoxError("Fout bij verwijderen van meervoudige bestandsregistratie." & _
                System.Environment.NewLine & _
                System.Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
            Exit Sub
        End Try

        LoadDossier()

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing


    End Sub


    ''' <summary>
    ''' Deletes the single registration selected in lvwRegistratiesCorrect, unless it is referenced
    ''' as a company-register extract.
    ''' </summary>
    Private Sub mnuDeleteRegistratieEnkel_Click(sender As Object, e As RoutedEventArgs)

        'Evt. verwijderen van registratie uit PM-bestand
        Dim iDocument As Integer = 0

        Try
            ' With no selected row or an unreadable Doc_id the exception is ignored and iDocument
            ' stays 0, which exits below.
            Try
                iDocument = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwRegistratiesCorrect), "Doc_id")
            Catch ex As Exception

            End Try

            If iDocument = 0 Then
                Exit Sub
            Else
                ' Any Klanten row pointing to this document through KvkUittrekselDocID blocks the
                ' deletion.
                If PMdb.GetCount("KvkUittrekselDocID", "Klanten", "KvkUittrekselDocID=" & iDocument) > 0 Then
                    PMmisc.msgBoxInfo("Deze documentregistratie is opgeslagen als KvK-uittreksel van de betreffende klant en kan niet zomaar worden verwijderd!" & _
                                      System.Environment.NewLine & System.Environment.NewLine & _
                                      "Ga eerst naar de klantenkaart en wijzig aldaar de KvK-uittrekselregistratie. Daarna kunt u alsnog deze registratie verwijderen.", MessageBoxButton.OK, Me)
                    Exit Sub
                End If
                If PMmisc.msgBoxInfo("Weet u zeker dat u deze bestandsregistratie wilt verwijderen?", MessageBoxButton.YesNo, Me) = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If

                'Doe de verwijdering
                If ClsDocmanagement.VerwijderEnkelvoudigeRegistratieInDatabase(iDocument, PMdb) = True AndAlso Not PMdb.DbError() Then

                    Me.txtZoekTekst.Text = ""

                    'Verwijder 'hem uit de datatable
                    For Each row As DataRow In priv_PMdtCorrecteRegistraties.Select("Doc_id='" & iDocument & "'")
                        row.Delete()
                        priv_iAantalGeregistreerdeBestanden -= 1
                        Me.txtAantalGeregistreerdeBestanden.Text = "Aantal geregistreerde bestanden: " & priv_iAantalGeregistreerdeBestanden.ToString
                    Next
                    ' AcceptChanges drops the rows marked Deleted from the table, so they
                    ' disappear from the bound list.
                    priv_PMdtCorrecteRegistraties.AcceptChanges()
                    ' Any failure on the filtered table, including when it is Nothing, is ignored,
                    ' because the main table has already been updated.
                    Try
                        For Each row As DataRow In priv_PMdtGefilterd.Select("Doc_id='" & iDocument & "'")
                            row.Delete()
                        Next
                        priv_PMdtGefilterd.AcceptChanges()
                    Catch ex As Exception
                    End Try

                    PMmisc.msgBoxInfo("Registratie verwijderd.", MessageBoxButton.OK, Me)

                Else
                    ' The delete reports a refusal as False, and a failed delete of the tblDocs row
                    ' only through DbError.
                    PMmisc.msgBoxError("Fout bij verwijderen van bestandsregistratie; de registratie is niet (geheel) verwijderd.", "", Me)
                End If
            End If

        Catch ex As Exception
            PMmisc.msgBoxError("Fout bij verwijderen van bestandsregistratie." & _
                System.Environment.NewLine & _
                System.Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try

    End Sub
    ''' <summary>
    ''' Deletes every registration whose row has BestandGevondenInDossier equal to "Nee", meaning no
    ''' file was found in the dossier folder for it.
    ''' </summary>
    Private Sub mnuVerwijderAlleLegeBestandsregistraties_Click(sender As Object, e As RoutedEventArgs)
        If (PMmisc.msgBoxInfo("U staat op het punt álle 'lege' registraties uit dit dossier te verwijderen. " _
                              & "U kunt deze handeling later NIET ongedaan maken!" & _
                          System.Environment.NewLine & System.Environment.NewLine & _
                          "Noot: het kan zijn, dat een bepaald bestand - bijv. via Windows Verkenner - per ongeluk is verplaatst naar een andere locatie in het dossier. " & _
                          "In dat geval is de registratie 'verdwaald'. U kunt dit controleren door met uw rechtermuisknop op de betreffende regel te klikken en te kiezen voor de optie 'Bestand zoeken in dossier'. " & _
                          "Middels deze methode kunt u de registratie vervolgens herstellen." & _
                          System.Environment.NewLine & System.Environment.NewLine & _
                          "Weet u zeker dat u toch door wilt gaan?", MessageBoxButton.YesNo, Nothing) = Windows.Forms.DialogResult.No) Then
            Exit Sub
        End If
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Nothing
        priv_frm.txtProcedureInfo.Text = "De applicatie zoekt lege bestandsregistraties"
        priv_frm.txtMsg.Text = "Bezig met ophalen van gegevens, even geduld a.u.b..."
        priv_frm.Show()
        PMmisc.DoEvents()


        Dim iAantalVerwijderdeRegistraties As Integer = 0
        ' For rows loaded unchanged, Delete only marks them as Deleted, so they stay in Rows and
        ' the loop continues until AcceptChanges at the end.
        For Each rw As DataRow In priv_PMdtCorrecteRegistraties.Rows
            If rw.Item("BestandGevondenInDossier").ToString = "Nee" Then
                Dim _DBreg As Integer = rw.Item("Doc_id")
                ' Rows whose database delete returns False stay in the table and in the count.
                If ClsDocmanagement.VerwijderEnkelvoudigeRegistratieInDatabase(_DBreg, PMdb) = True Then
                    ' Shows the number deleted so far before it is incremented, so the first
                    ' deletion reports 0.
                    priv_frm.txtMsg.Text = "Bezig met verwijderen van registratie " & iAantalVerwijderdeRegistraties.ToString & "..."
                    PMmisc.DoEvents()
                    'Verwijder 'hem uit de datatable
                    rw.Delete()
                    priv_iAantalGeregistreerdeBestanden -= 1
                    Me.txtAantalGeregistreerdeBestanden.Text = "Aantal geregistreerde bestanden: " & priv_iAantalGeregistreerdeBestanden.ToString
                    iAantalVerwijderdeRegistraties += 1
                    ' The filtered table is kept in step only when it exists, and each of its
                    ' matches is removed immediately.
                    If priv_PMdtGefilterd IsNot Nothing Then
                        For Each row As DataRow In priv_PMdtGefilterd.Select("Doc_id='" & _DBreg & "'")
                            row.Delete()
                        Next
                        priv_PMdtGefilterd.AcceptChanges()
                    End If
                End If
            End If
        Next
        priv_PMdtCorrecteRegistraties.AcceptChanges()

        priv_frm.Hide()
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

        ' Reports the total number deleted and reminds the user to refresh the customer card,
        ' which is not refreshed from here.
        PMmisc.msgBoxInfo("Procedure voltooid" & _
                      System.Environment.NewLine & System.Environment.NewLine & _
                      "Aantal verwijderde registraties: " & iAantalVerwijderdeRegistraties.ToString & System.Environment.NewLine & _
                          System.Environment.NewLine & _
                      "Indien u terugkeert naar de klantenkaart van deze relatie, vergeet u dan niet het venster te verversen.", MessageBoxButton.OK, Me)

    End Sub


    ''' <summary>
    ''' Stores the current column order of the registration list, keyed by assembly name and window
    ''' name.
    ''' </summary>
    Private Sub mnuSetCustomIndex_Click(sender As Object, e As RoutedEventArgs)
        'Custom index opslaan op basis van huidige opmaak
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor
        PMlvwCustomizeColumns.WegschrijvenListViewCustomizedColumnOrder(My.Application.Info.AssemblyName, Me.Name, lvwRegistratiesCorrect)
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Shows the default column order for the same assembly and window key.
    ''' </summary>
    Private Sub mnuShowDefaultIndex_Click(sender As Object, e As RoutedEventArgs)
        'Default indeling tonen
        PMlvwCustomizeColumns.OphalenListViewDefaultColumnOrder(My.Application.Info.AssemblyName, Me.Name, lvwRegistratiesCorrect)
    End Sub

    ''' <summary>
    ''' Restores the column order saved by mnuSetCustomIndex_Click.
    ''' </summary>
    Private Sub mnuShowCustomizedIndex_Click(sender As Object, e As RoutedEventArgs)
        'Custom index tonen
        PMlvwCustomizeColumns.OphalenListViewCustomizedColumnOrder(My.Application.Info.AssemblyName, Me.Name, lvwRegistratiesCorrect)
    End Sub

    Private Sub mnuCleanCustomizedIndexPersoneel_Click(sender As Object, e As RoutedEventArgs)
        'Verwijder opmaak van alle personeelsleden
        If PMmisc.msgBoxInfo("Waarschuwing: bij verwijdering van alle kolomindelingen wordt de applicatie gesloten. U dient deze daarna weer zelf op te starten." & System.Environment.NewLine & System.Environment.NewLine & _
                     "Weet u zeker, dat u de huidige kolomindelingen wilt verwijderen?", MessageBoxButton.YesNo, Me) = Windows.Forms.DialogResult.Yes Then
            ' Removes the stored column layouts with "ID" passed as an extra argument. The window
            ' then closes, which ends the application as the warning says.
            PMlvwCustomizeColumns.VerwijderenListViewColumnOrder(My.Application.Info.AssemblyName, Me.Name, lvwRegistratiesCorrect, "ID")
            Me.Close()
        End If
    End Sub
    Private Sub frmHelp(sender As Object, eventArgs As RoutedEventArgs)
        ' Opens the online help page for working with the relation dossier.
        Call PMmisc.PM_ShowHelp("https://help.vendor.example/record/file/handleiding-file/werken-met-het-relatiedossier")
    End Sub

    Private Sub frmClose(sender As Object, eventArgs As RoutedEventArgs)
        Me.Close()
    End Sub

    Private Sub frmRelatieDossier_Closing(sender As Object, e As CancelEventArgs)
        ' Kill ends the process at once, without further closing logic, so any Close call in this
        ' window shuts down the entire application.
        Process.GetCurrentProcess().Kill()
    End Sub
End Class
