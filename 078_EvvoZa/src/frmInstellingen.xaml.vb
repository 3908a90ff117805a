Imports System.Data.Odbc
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Documents
Imports System.Windows.Input
Imports System.Windows.Media

Partial Public Class RubriekenBeheerWindow
	Inherits System.Windows.Window

	Private PMdb As BRANODEX.DataBase
	Private PMdb2 As BRANODEX.DataBase
	Public frmBB As BBLeadSheetsWindow


	'--------------------------------------------------------------------------------
	'PROCEDURE TAB3: RUBRIEKENBEHEER
	'--------------------------------------------------------------------------------

	Private Sub ItemNieuwOpslaan()
		Me.Cursor = System.Windows.Input.Cursors.Wait
		Mouse.OverrideCursor = Me.Cursor

		Dim SQL As String
		Dim objVeldWaarde As Object

		Try
			'Bepaal niveau en initialiseer variabelen
			Dim objSelectedItem As System.Windows.Controls.TreeViewItem
			objSelectedItem = tvRubrieken.SelectedItem
			Dim strSelectedItem As String = objSelectedItem.Header.ToString()
			Dim strSelectedTag As String = objSelectedItem.Tag.ToString()
			Dim strNiveauSelectedItem As String = strSelectedTag.Substring(0, 1)
			Dim NieuwNiveau As String = CInt(strNiveauSelectedItem) + 1  'Bepaal het niveau van het nieuwe item door het niveau van het hierboven geselecteerde item met 1 te verhogen

			Dim strNieuwItemID As String = FunctiesLocal.AP_ASCIIconversie(txtTab1ID.Text)

			Dim strNieuwItemOmschrijving As String = ""
			'Als we een nieuw instructie-item maken dan kan de omschrijving leeg zijn.
			'Controleer dit en geef de omschrijving van het te onderzoeken niveau de waarde 'Leeg' mee. Verder voorkómen we eveneens dat de ASCII-conversie uitgevoerd wordt op een lege waarde (zit in parameter) of dat er SQL-code wordt ingevoerd bij een nieuw instructie-item.
			If NieuwNiveau = "4" Then
				strNieuwItemOmschrijving = FunctiesLocal.AP_ASCIIconversie(txtTab1Omschrijving.Text, False)
			Else
				strNieuwItemOmschrijving = FunctiesLocal.AP_ASCIIconversie(txtTab1Omschrijving.Text)
			End If

			'Als velden niet ingevuld zijn geweest
			If strNieuwItemID = "" Or strNieuwItemOmschrijving = "" Then
				'Geef een melding dat beide velden gevuld moeten worden
				PMmisc.msgBoxError("In Rubriekenbeheer dient u op elk niveau zowel een ID-aanduiding als een omschrijving in te voeren!" & Environment.NewLine & Environment.NewLine & _
					"Uw wijziging(en) worden niet opgeslagen. Probeert u het opnieuw." & Environment.NewLine & Environment.NewLine, "", Me)
				GoTo ExitSub   'Verlaat de subprocedure wanneer velden nog leeg zijn
			End If

			'Pas passende SQL toe o.b.v. selectie
			Dim SelectSQL As String = ""
			'Initialiseer het id van het geselecteerde sjabloon
			Dim intSelectedSjablID As String = getSjabloonID(objSelectedItem)
			Dim strRubriekID As String = ""
			Dim strRubriekOmschrijving As String = ""
			Dim strSubRubriekID As String = ""
			Dim strSubRubriekOmschrijving As String = ""
			Dim strResponseMessagePart As String
			Dim PMdr As OdbcDataReader
			Dim strResponseMessage As String
			Dim objNewStyle As Style
			Dim objNewSubTVI As System.Windows.Controls.TreeViewItem

			'we kunnen instructies toevoegen aan een rubriek-, subrubriek- en een instructie-item
			If strNiveauSelectedItem = "3" Then  'gekozen niveau is subrubriek
				strSubRubriekID = strSelectedTag.Substring(4)
				If strSubRubriekID <> "" Then 'Er kunnen drietal soorten interne instructie ID's voorkomen (zie toelichting bij tblRubrieken)
					Try
						Dim subscore As Integer = strSelectedItem.IndexOf("(")
						If subscore >= 0 Then
							strSubRubriekOmschrijving = strSelectedItem.Substring(subscore + 1)
							Dim target As String = strSubRubriekOmschrijving
							Dim lentarget = target.Length
							strSubRubriekOmschrijving = strSubRubriekOmschrijving.Substring(0, lentarget - 1)
							subscore = strSubRubriekOmschrijving.IndexOf("(")
							If subscore >= 0 Then
								strSubRubriekOmschrijving = strSubRubriekOmschrijving.Substring(subscore + 1)
							End If
						Else
							strSubRubriekOmschrijving = ""
						End If
					Catch ex As Exception
						strSubRubriekOmschrijving = ""
					End Try
				Else
					strSubRubriekOmschrijving = (objSelectedItem.Header.ToString).Trim
				End If
				Dim objParentItem As System.Windows.Controls.TreeViewItem = TryCast(objSelectedItem.Parent, System.Windows.Controls.TreeViewItem)  'Treeviewitem van parent-item (rubriek)
				strRubriekID = objParentItem.Tag.ToString.Substring(4)
				If strRubriekID <> "" Then
					Try
						Dim subscore As Integer = (objParentItem.Header.ToString).IndexOf("-")
						If subscore >= 0 Then
							strRubriekOmschrijving = (objParentItem.Header.ToString).Substring(subscore + 2)
						Else
							strRubriekOmschrijving = ""
						End If
					Catch ex As Exception
						strRubriekOmschrijving = ""
					End Try
				Else
					strRubriekOmschrijving = (objParentItem.Header.ToString).Trim
				End If
			ElseIf strNiveauSelectedItem = "2" Then
				strRubriekID = strSelectedTag.Substring(4)
				If strRubriekID <> "" Then
					Try
						Dim subscore As Integer = strSelectedItem.IndexOf("-")
						If subscore >= 0 Then
							strRubriekOmschrijving = strSelectedItem.Substring(subscore + 2)
						Else
							strRubriekOmschrijving = ""
						End If
					Catch ex As Exception
						strRubriekOmschrijving = ""
					End Try
				Else
					strRubriekOmschrijving = strSelectedItem.Trim
				End If
			ElseIf strNiveauSelectedItem = "1" Then
				intSelectedSjablID = strSelectedItem.Trim
			End If

			'Pas passende SQL toe o.b.v. selectie
			strResponseMessagePart = ""
			If NieuwNiveau = "4" Then
				strResponseMessagePart = "instructie"
				SelectSQL = " Select RubriekSjabloon, RubriekID, RubriekOmschrijving " & _
					"FROM tblRubrieken " & _
					"WHERE SubSubRubriekID='" & strNieuwItemID & "'"
			ElseIf NieuwNiveau = "3" Then
				strResponseMessagePart = "subrubriek"
				SelectSQL = " Select RubriekSjabloon, RubriekID, RubriekOmschrijving " & _
				"FROM tblRubrieken " & _
				"WHERE SubRubriekID='" & strNieuwItemID & "' " & _
				"AND SubRubriekOmschrijving='" & strNieuwItemOmschrijving & "'"
			ElseIf NieuwNiveau = "2" Then
				strResponseMessagePart = "rubriek"
				SelectSQL = " Select RubriekSjabloon, RubriekID, RubriekOmschrijving " & _
						"FROM tblRubrieken " & _
						"WHERE RubriekID='" & strNieuwItemID & "' " & _
						"AND RubriekOmschrijving='" & strNieuwItemOmschrijving & "'"
			End If
			SelectSQL = SelectSQL & " GROUP BY RubriekSjabloon, RubriekID, RubriekOmschrijving"

			'Controleer of (de ID van) het nieuwe item reeds voorkwam bij andere schema's
			PMdr = PMdb.GetReader(SelectSQL)
			strResponseMessage = ""
			If PMdr.HasRows Then
				While PMdr.Read
					If strResponseMessagePart <> "rubriek" Then
						If strResponseMessage = "" Then
							strResponseMessage = "De applicatie heeft een " & strResponseMessagePart & " gevonden met een soortgelijke ID als die u nu probeert op te slaan." & Environment.NewLine & Environment.NewLine & "De waarde komt voor in het rubriekenschema '" & PMdr("RubriekSjabloon").ToString & "' onder de rubriek '" & PMdr("RubriekID").ToString & " (" & PMdr("RubriekOmschrijving").ToString & ")'."
						Else
							strResponseMessage = strResponseMessage & Environment.NewLine & Environment.NewLine & "De waarde komt tevens voor in het schema '" & PMdr("RubriekSjabloon").ToString & "' onder de rubriek '" & PMdr("RubriekID").ToString & " (" & PMdr("RubriekOmschrijving").ToString & ")'."
						End If
					ElseIf strResponseMessage = "" Then
						strResponseMessage = "De applicatie heeft een " & strResponseMessagePart & " gevonden met een soortgelijke ID én omschrijving als die u nu probeert op te slaan." & Environment.NewLine & Environment.NewLine & "De waarde komt voor in het rubriekenschema '" & PMdr("RubriekSjabloon").ToString & "'."
					Else
						strResponseMessage = strResponseMessage & Environment.NewLine & Environment.NewLine & "De waarde komt tevens voor in het schema '" & PMdr("RubriekSjabloon").ToString & "'."
					End If
				End While
			End If
			PMdr.Close()

			'Als de gebruiker in de vorige stap onderscheidenlijk de sub-rubrieks-ID en beschrijving of de rubrieks-ID en beschrijving reeds ingevoerd had gehad, geef dan een waarschuwing dat er soortgelijke items elders verwerkt waren
			If strResponseMessage <> "" Then
				Me.Cursor = System.Windows.Input.Cursors.Arrow
				Mouse.OverrideCursor = Nothing
				'(Houdt rekening met fouten bij invoer door eindgebruiker)
				If PMmisc.msgBoxInfo((strResponseMessage & Environment.NewLine & Environment.NewLine & "Wellicht wilt u een en ander eerst controleren." & Environment.NewLine & Environment.NewLine & "Weet u zeker dat u het item toch wilt toevoegen?"), MessageBoxButton.YesNo, Me) = System.Windows.Forms.DialogResult.No Then
					GoTo ExitSub    'verlaat de subprocedure
				End If
			End If

			Me.Cursor = System.Windows.Input.Cursors.Wait
			Mouse.OverrideCursor = Me.Cursor

			Dim intItemID As String = ""
			If NieuwNiveau = "4" Then
				intItemID = PMdb.GetValue("ID", "tblRubrieken", " RubriekSjabloon='" & SqlTekst(intSelectedSjablID) & "' AND RubriekID='" & SqlTekst(strRubriekID) & "' AND RubriekOmschrijving='" & SqlTekst(strRubriekOmschrijving.Trim) & "' AND SubRubriekID='" & SqlTekst(strSubRubriekID) & "' AND SubRubriekOmschrijving='" & SqlTekst(strSubRubriekOmschrijving.Trim) & "' AND SubSubRubriekID=''", "").ToString
			ElseIf NieuwNiveau = "3" Then
				intItemID = PMdb.GetValue("ID", "tblRubrieken", " RubriekSjabloon='" & SqlTekst(intSelectedSjablID) & "' AND RubriekID='" & SqlTekst(strRubriekID) & "' AND RubriekOmschrijving='" & SqlTekst(strRubriekOmschrijving.Trim) & "' AND (SubRubriekID Is Null OR SubRubriekID='') AND (SubRubriekOmschrijving Is Null OR SubRubriekOmschrijving='') AND (SubSubRubriekID Is Null OR SubSubRubriekID='')", "").ToString
			ElseIf NieuwNiveau = "2" Then
				'geen
			End If

			If intItemID <> "" Then  'Er is reeds een item gevonden dat aan de criteria voldoet, dus wordt deze nu volledig bijgewerkt
				If NieuwNiveau = "4" Then  'Geval 4; Update SubSubID en SubSubOmschrijving
					SQL = " UPDATE tblRubrieken SET" & " SubSubRubriekID ='" & strNieuwItemID & "', SubSubOmschrijving='" & strNieuwItemOmschrijving.Trim & "'" & _
					" WHERE ID=" & CLng(intItemID) & ""
				ElseIf NieuwNiveau = "3" Then  'Geval 3; Update SubID en SubOmschrijving
					SQL = " UPDATE tblRubrieken SET" & " SubRubriekID ='" & strNieuwItemID & "', SubRubriekOmschrijving='" & strNieuwItemOmschrijving.Trim & "'" & _
					" WHERE ID=" & CLng(intItemID) & ""
				ElseIf NieuwNiveau = "2" Then  'Geval 2; Update RubriekID en Omschrijving
					SQL = " UPDATE tblRubrieken SET" & " RubriekID ='" & strNieuwItemID & "', RubriekOmschrijving='" & strNieuwItemOmschrijving.Trim & "'" & _
					" WHERE ID=" & CLng(intItemID) & ""
				End If
				PMdb.ExecSQL(SQL)
			Else           'Er is geen document gevonden met de aangegeven ID, dus wordt een nieuw item geCreëerd
				If NieuwNiveau = "4" Then
					SQL = " INSERT INTO tblRubrieken" & " (RubriekID, RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, SubSubRubriekID, SubSubOmschrijving, RubriekSjabloon)" & _
					" VALUES ('" & SqlTekst(strRubriekID) & "', '" & SqlTekst(strRubriekOmschrijving.Trim) & "', '" & SqlTekst(strSubRubriekID) & "', '" & SqlTekst(strSubRubriekOmschrijving.Trim) & "', '" & strNieuwItemID & "', '" & strNieuwItemOmschrijving.Trim & "', '" & SqlTekst(intSelectedSjablID) & "')"
				ElseIf NieuwNiveau = "3" Then
					SQL = " INSERT INTO tblRubrieken" & " (RubriekID, RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, SubSubRubriekID, SubSubOmschrijving, RubriekSjabloon)" & _
						" VALUES ('" & SqlTekst(strRubriekID) & "', '" & SqlTekst(strRubriekOmschrijving.Trim) & "', '" & strNieuwItemID & "', '" & strNieuwItemOmschrijving.Trim & "', '', '', '" & SqlTekst(intSelectedSjablID) & "')"
				ElseIf NieuwNiveau = "2" Then
					SQL = " INSERT INTO tblRubrieken" & " (RubriekID, RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, SubSubRubriekID, SubSubOmschrijving, RubriekSjabloon)" & _
						" VALUES ('" & strNieuwItemID & "', '" & strNieuwItemOmschrijving.Trim & "', '', '', '', '', '" & SqlTekst(intSelectedSjablID) & "')"
				End If
				PMdb.ExecSQL(SQL)
			End If

			Dim objNewTreeViewItem As New System.Windows.Controls.TreeViewItem
			objNewStyle = Nothing

			If NieuwNiveau = "4" Then
				objNewStyle = Me.FindResource("PMTreeViewItemRubrieken_SubSubIDStyle")
				objNewTreeViewItem.Header = strNieuwItemID
				If Not intItemID <> "" Then
					objVeldWaarde = PMdb.GetValue("ID", "tblRubrieken", "SubSubRubriekID='" & strNieuwItemID & "' AND RubriekSjabloon='" & SqlTekst(intSelectedSjablID) & "'")
					intItemID = objVeldWaarde.ToString
				End If
				objNewTreeViewItem.Tag = "4 - " & intItemID
			ElseIf NieuwNiveau = "3" Then
				objNewStyle = Me.FindResource("PMTreeViewItemRubrieken_SubIDStyle")
				objNewTreeViewItem.Header = strNieuwItemID & " (" & strNieuwItemOmschrijving.Trim & ")"
				objNewTreeViewItem.Tag = "3 - " & strNieuwItemID
			ElseIf NieuwNiveau = "2" Then
				objNewStyle = Me.FindResource("PMTreeViewItemRubrieken_RubriekStyle")
				objNewTreeViewItem.Header = strNieuwItemID & " - " & strNieuwItemOmschrijving.Trim
				objNewTreeViewItem.Tag = "2 - " & strNieuwItemID
			End If
			objNewTreeViewItem.Style = objNewStyle

			objSelectedItem.Items.Add(objNewTreeViewItem)   'Voeg het nieuwe item toe op het geselecteerde niveau
			objSelectedItem.IsExpanded = True
			objNewTreeViewItem.IsSelected = True
			objNewTreeViewItem.BringIntoView()
			If NieuwNiveau = "4" Then
				objNewSubTVI = New System.Windows.Controls.TreeViewItem
				objNewStyle = Me.FindResource("PMTreeViewItemRubrieken_SubSubOmschrijvingStyle")
				objNewSubTVI.Header = strNieuwItemOmschrijving
				objNewSubTVI.Tag = "4 - " & intItemID & "-2"
				objNewSubTVI.ToolTip = PMfuncties.SplitToolTip(strNieuwItemOmschrijving)
				objNewSubTVI.Style = objNewStyle
				objNewTreeViewItem.Items.Add(objNewSubTVI)   'Voeg het nieuwe item toe op het geselecteerde niveau
				objNewTreeViewItem.IsExpanded = True
			End If

			'Sluit de popup
			PopupTab1Wijzigen.IsOpen = False
		Catch ex As Exception
			PMmisc.msgBoxError("Fout bij het toevoegen van item! De wijzigingen zijn niet of niet geheel opgeslagen." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
		End Try

ExitSub:
		Me.Cursor = System.Windows.Input.Cursors.Arrow
		Mouse.OverrideCursor = Nothing
	End Sub

	Private Sub ItemWijzigenOpslaan()  'Wijzig naam rubriek(sjabloon)
		Me.Cursor = System.Windows.Input.Cursors.Wait
		Mouse.OverrideCursor = Me.Cursor

		Try
			Dim objSelectedItem As System.Windows.Controls.TreeViewItem
			objSelectedItem = tvRubrieken.SelectedItem
			Dim strSelectedItem As String = objSelectedItem.Header.ToString()
			Dim strSelectedTag As String = objSelectedItem.Tag.ToString()

			Dim strNiveauSelectItem As String = strSelectedTag.Substring(0, 1)
			Dim strNieuwItemID As String = FunctiesLocal.AP_ASCIIconversie(txtTab1ID.Text)

			Dim strNieuwItemOmschrijving As String = ""
			'Als we een nieuw instructie-item maken dan kan de omschrijving leeg zijn.
			'Controleer dit en geef de omschrijving van het te onderzoeken niveau de waarde 'Leeg' mee. Verder voorkómen we eveneens dat de ASCII-conversie uitgevoerd wordt op een lege waarde (zit in parameter) of dat er SQL-code wordt ingevoerd bij een nieuw instructie-item.
			If strNiveauSelectItem = "4" Then
				strNieuwItemOmschrijving = FunctiesLocal.AP_ASCIIconversie(txtTab1Omschrijving.Text, False)
			Else
				strNieuwItemOmschrijving = FunctiesLocal.AP_ASCIIconversie(txtTab1Omschrijving.Text)
			End If

			'Als velden niet ingevuld zijn geweest
			Dim lRubriekSjabloonID As Long = 0
			Dim strHuidigeID As String = ""
			Dim strHuidigeOmschrijving As String = ""

			If strNiveauSelectItem <> "1" Then
				If strNieuwItemID = "" Or strNieuwItemOmschrijving = "" Then
					'Geef een melding dat beide velden gevuld moeten worden
					PMmisc.msgBoxError("In Rubriekenbeheer dient u op elk niveau zowel een ID-aanduiding als een omschrijving in te voeren!" & Environment.NewLine & Environment.NewLine & _
							 "Uw wijziging(en) worden niet opgeslagen. Probeert u het opnieuw." & Environment.NewLine & Environment.NewLine, "", Me)
					GoTo ExitSub
				End If
			Else
				If strNieuwItemID = "" Then
					PMmisc.msgBoxError("Een rubriekssjabloon dient altijd een naam te hebben!" & Environment.NewLine & Environment.NewLine & _
							 "Uw wijziging(en) worden niet opgeslagen. Probeert u het opnieuw." & Environment.NewLine & Environment.NewLine, "", Me)
					GoTo ExitSub
				End If
			End If

			If strNiveauSelectItem = "4" Then  '"Instructie"
				lRubriekSjabloonID = strSelectedTag.Substring(4)
				strHuidigeID = PMdb.GetValue("SubSubRubriekID", "tblRubrieken", "ID=" & lRubriekSjabloonID).ToString
				strHuidigeOmschrijving = PMdb.GetValue("SubSubOmschrijving", "tblRubrieken", "ID=" & lRubriekSjabloonID).ToString
			ElseIf strNiveauSelectItem = "3" Then  '"Subrubriek"
				strHuidigeID = strSelectedTag.Substring(4)
				If strHuidigeID <> "" Then 'Correctie toegevoegd op 14-6-2014
					Try
						Dim subscore As Integer = strSelectedItem.IndexOf("(")
						If subscore >= 0 Then
							strHuidigeOmschrijving = strSelectedItem.Substring(subscore + 1)
							Dim target As String = strHuidigeOmschrijving
							Dim lentarget = target.Length
							strHuidigeOmschrijving = strHuidigeOmschrijving.Substring(0, lentarget - 1)
							subscore = strHuidigeOmschrijving.IndexOf("(")
							If subscore >= 0 Then
								strHuidigeOmschrijving = strHuidigeOmschrijving.Substring(subscore + 1)
							End If
						Else
							strHuidigeOmschrijving = ""
						End If
					Catch ex As Exception
						strHuidigeOmschrijving = ""
					End Try
				Else
					strHuidigeOmschrijving = strSelectedItem
				End If
			ElseIf strNiveauSelectItem = "2" Then  '"Rubriek"
				strHuidigeID = strSelectedTag.Substring(4)
				If strHuidigeID <> "" Then 'Correctie toegevoegd op 14-6-2014
					Try
						Dim subscore As Integer = strSelectedItem.IndexOf("-")
						If subscore >= 0 Then
							strHuidigeOmschrijving = strSelectedItem.Substring(subscore + 2)
						Else
							strHuidigeOmschrijving = ""
						End If
					Catch ex As Exception
						strHuidigeOmschrijving = ""
					End Try
				Else
					strHuidigeOmschrijving = strSelectedItem
				End If
			ElseIf strNiveauSelectItem = "1" Then  '"Sjabloon"
				strHuidigeID = strSelectedItem
			End If

			If strNiveauSelectItem = "4" Then  '"Instructie"
				Try
					objSelectedItem.Header = strNieuwItemID  'Geef de nieuwe omschrijving aan het geselecteerde item
					Dim strFindTag As String = "4 - " & lRubriekSjabloonID.ToString & "-2"
					Dim objSelectedSubItem As System.Windows.Controls.TreeViewItem = PMtvRubrieken.FindTreeViewItem(tvRubrieken, strFindTag, True)
					objSelectedSubItem.Header = strNieuwItemOmschrijving
					objSelectedSubItem.ToolTip = PMfuncties.SplitToolTip(strNieuwItemOmschrijving)
					Dim SQL As String = " UPDATE tblRubrieken SET" & " SubSubRubriekID='" & strNieuwItemID & "', SubSubOmschrijving='" & strNieuwItemOmschrijving.Trim & "'" & _
					" WHERE ID=" & lRubriekSjabloonID & ""
					PMdb.ExecSQL(SQL)

					objSelectedSubItem = PMtvRubrieken.FindTreeViewItem(tvInstructies, strFindTag, True)
					objSelectedSubItem.Header = strNieuwItemOmschrijving
					objSelectedSubItem.ToolTip = PMfuncties.SplitToolTip(strNieuwItemOmschrijving)
					strFindTag = "4 - " & lRubriekSjabloonID.ToString
					objSelectedSubItem = PMtvRubrieken.FindTreeViewItem(tvInstructies, strFindTag, True)
					objSelectedSubItem.Header = strNieuwItemID
					objSelectedSubItem.ToolTip = PMfuncties.SplitToolTip(strNieuwItemOmschrijving)
				Catch ex As Exception
				End Try

			ElseIf strNiveauSelectItem = "3" Then  '"Subrubriek"
				'Werk de instructieboom bij
				objSelectedItem.Tag = "3 - " & strNieuwItemID  'Subrubrieks-ID aanpassen
				objSelectedItem.Header = strNieuwItemID & " (" & strNieuwItemOmschrijving & ")"  'Subrubriek-header aanpassen

				'Werk de DB bij
				'Bepaal de waarde voor Rubrieksjabloon
				Dim ouderRubriekSjabloon As String = TryCast(TryCast(objSelectedItem.Parent, System.Windows.Controls.TreeViewItem).Parent, System.Windows.Controls.TreeViewItem).Header.ToString   'Afhankelijk van wel of geen rubriekslabels voorgedefinieerd (items ISC, JUS, etc.)
				Dim SQL As String = " UPDATE tblRubrieken SET" & " SubRubriekID='" & strNieuwItemID & "', SubRubriekOmschrijving='" & strNieuwItemOmschrijving.Trim & "'" & _
				" WHERE RubriekSjabloon='" & SqlTekst(ouderRubriekSjabloon) & "'" & _
				" AND RubriekID='" & SqlTekst(TryCast(objSelectedItem.Parent, System.Windows.Controls.TreeViewItem).Tag.ToString.Substring(4)) & "'" & _
				" AND SubRubriekID='" & SqlTekst(strHuidigeID) & "' AND SubRubriekOmschrijving='" & SqlTekst(strHuidigeOmschrijving.Trim) & "'"  '"" door "GELIJK AAN"...  OR IS NULL is niet mogelijk. 2 Scripts van maken, apart uitvoeren
				PMdb.ExecSQL(SQL)
			ElseIf strNiveauSelectItem = "2" Then  '"Rubriek"
				objSelectedItem.Tag = "2 - " & strNieuwItemID  'Rubrieks-ID aanpassen
				objSelectedItem.Header = strNieuwItemID & " - " & strNieuwItemOmschrijving.Trim  'Rubrieks-header aanpassen

				'Werk de DB bij
				'Bepaal de waarde voor Rubrieksjabloon
				Dim ouderRubriekSjabloon As String = TryCast(objSelectedItem.Parent, System.Windows.Controls.TreeViewItem).Header.ToString  'Afhankelijk van wel of geen rubriekslabels voorgedefinieerd (items ISC, JUS, etc.)
				Dim SQL As String = " UPDATE tblRubrieken SET" & " RubriekID='" & strNieuwItemID & "', RubriekOmschrijving='" & strNieuwItemOmschrijving.Trim & "'" & _
				" WHERE RubriekSjabloon='" & SqlTekst(ouderRubriekSjabloon) & "'" & _
				" AND RubriekID='" & SqlTekst(strHuidigeID) & "' AND RubriekOmschrijving='" & SqlTekst(strHuidigeOmschrijving.Trim) & "'" '"" door "GELIJK AAN"...  OR IS NULL is niet mogelijk. 2 Scripts van maken, apart uitvoeren
				PMdb.ExecSQL(SQL)
			ElseIf strNiveauSelectItem = "1" Then  '"Sjabloon"
				objSelectedItem.Tag = "1"
				objSelectedItem.Header = strNieuwItemID
				'Werk de DB bij
				'Bepaal de waarde voor Rubrieksjabloon
				Dim SQL As String = " UPDATE tblRubrieken SET" & " RubriekSjabloon='" & strNieuwItemID & "'" & _
				" WHERE RubriekSjabloon='" & SqlTekst(strHuidigeID) & "'"  'en actualiseer 
				PMdb.ExecSQL(SQL)
				VulComboExportSjablonen()   'Herlaad combobox met Exportsjablonen
			End If

			'Sluit de popup
			PopupTab1Wijzigen.IsOpen = False
		Catch ex As Exception
		End Try

ExitSub:
		Me.Cursor = System.Windows.Input.Cursors.Arrow
		Mouse.OverrideCursor = Nothing
	End Sub

	Private Sub VerwijderItemsUit_tvInstructies(ByVal strSQL As String)
		'Opmerking: er is geen theoretisch risico van een oneindige lus: de instructieboom bevat geen cyclische termen als gevolg van de ingebakken approach.
		Try
			Dim PMdr As OdbcDataReader = PMdb2.GetReader(strSQL)
			If PMdr.HasRows Then
				While PMdr.Read
					Dim intInstructieID As Long = CLng(PMdr("ID"))
					strSQL = " DELETE FROM tblWerkprogramma WHERE Rubriek='" & intInstructieID.ToString & "'"  'Ook alle werkprogramma's met betrekking tot de betreffende instructies worden gewist. !!BIJ UITBREIDINGEN MET NIEUWE VELDEN CONTROLEREN!!
					PMdb.ExecSQL(strSQL)
					Dim strFind As String = "4 - " & intInstructieID.ToString
					Dim objTVI As System.Windows.Controls.TreeViewItem = PMtvRubrieken.FindTreeViewItem(tvInstructies, strFind, True) 'Vind het te verwijderen item
					If objTVI IsNot Nothing Then tvInstructies.Items.RemoveAt(tvInstructies.Items.IndexOf(objTVI))   'En vernietig deze
				End While
			End If
			PMdr.Close()
		Catch ex As Exception

		End Try
	End Sub

	Private Sub cmdBBleadsheets_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
		Me.Cursor = System.Windows.Input.Cursors.Wait
		Mouse.OverrideCursor = Me.Cursor

		frmBB = New BBLeadSheetsWindow
		frmBB.ShowInTaskbar = True
		frmBB.parentFormRB = Me
		Me.ShowInTaskbar = True
		frmBB.Show()
		frmBB.BringIntoView()
		PMmisc.DoEvents()

		Me.Cursor = System.Windows.Input.Cursors.Arrow
		Mouse.OverrideCursor = Nothing
	End Sub

	Private Sub cmdVerversen_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
		Me.Cursor = System.Windows.Input.Cursors.Wait
		Mouse.OverrideCursor = Me.Cursor

		tvRubrieken.Items.Clear()
		cmbRubriekenschema_SelectionChanged(Nothing, Nothing)

		Me.Cursor = System.Windows.Input.Cursors.Arrow
		Mouse.OverrideCursor = Nothing
	End Sub

	Private Sub cmdZoeken_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
		If tvRubrieken.Items.Count = 0 Then Exit Sub   'Geen sjabloon geselecteerd

		'Configureer popupcontrol + stel focus in
		PopupTab1Zoeken.Placement = System.Windows.Controls.Primitives.PlacementMode.Mouse
		PopupTab1Zoeken.IsOpen = True
		PopupTab1Zoeken.StaysOpen = False
		txtZoekTekst.Focus()
		txtZoekTekst.SelectAll()
	End Sub

	Private Sub optRubriek_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
		CleanListView()
	End Sub

	Private Sub optInstructieID_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
		CleanListView()
	End Sub

	Private Sub optLeadsheet_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
		CleanListView()
	End Sub

	Private Sub optOmschrijving_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
		CleanListView()
	End Sub

	Private Sub CleanListView()
		lvwZoekResultaten.DataContext = Nothing
	End Sub

	Private Sub cmdVinden_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
		CleanListView()
		Dim strZoekTekst As String = txtZoekTekst.Text.Trim
		If strZoekTekst.Length = 0 Then Exit Sub   'Niets ingevuld

		Dim strZoekSQL As String = strZoekTekst.Replace("'", "''")

		Dim SQL As String = " SELECT ID, RubriekSjabloon, RubriekID + ' - ' + RubriekOmschrijving AS Rubriek, SubRubriekID + ' (' + SubRubriekOmschrijving + ')' AS LeadsheetCode, SubSubRubriekID AS InstructieID, SubSubOmschrijving AS Omschrijving FROM tblRubrieken"
		Dim strWhere As String = ""

		strWhere = " WHERE ( RubriekID LIKE '%" & strZoekSQL & "%' " & _
		" OR RubriekOmschrijving LIKE '%" & strZoekSQL & "%' " & _
		" OR SubRubriekID LIKE '%" & strZoekSQL & "%' " & _
		" OR SubRubriekOmschrijving LIKE '%" & strZoekSQL & "%' " & _
		" OR SubSubRubriekID LIKE '%" & strZoekSQL & "%' " & _
		" OR SubSubOmschrijving LIKE '%" & strZoekSQL & "%' )"

		Try
			Dim useTable As New DataTable
			PMdb.GetData(SQL & strWhere, useTable)

			lvwZoekResultaten.DataContext = useTable
			lvwZoekResultaten.SelectedIndex = -1
			PMmisc.DoEvents()
			FindListViewItem(lvwZoekResultaten)
		Catch ex As Exception
			PMmisc.msgBoxError("Fout bij het ophalen van zoekregels." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
		End Try
	End Sub

	Public Sub FindListViewItem(ByVal obj As DependencyObject)
		Dim count As Integer = System.Windows.Media.VisualTreeHelper.GetChildrenCount(obj) - 1
		For i As Integer = 0 To count
			Dim item As System.Windows.Controls.ListViewItem = TryCast(obj, System.Windows.Controls.ListViewItem)
			If Not (item Is Nothing) Then
				HighlightText(item)
			End If
			FindListViewItem(System.Windows.Media.VisualTreeHelper.GetChild(obj, i))
		Next i
	End Sub

	Private regex As System.Text.RegularExpressions.Regex

	Private Sub HighlightText(ByVal itx As Object)
		If Not itx Is Nothing Then
			If TypeOf (itx) Is TextBlock Then
				regex = New System.Text.RegularExpressions.Regex("(" & System.Text.RegularExpressions.Regex.Escape(txtZoekTekst.Text.Trim) & ")", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
				Dim tx As TextBlock = TryCast(itx, TextBlock)
				Dim txtOrg As String
				If txtZoekTekst.Text.Length = 0 Then
					txtOrg = tx.Text
					tx.Inlines.Clear()
					tx.Inlines.Add(txtOrg)
					Exit Sub
				End If

				Dim strSplit() As String = regex.Split(tx.Text)
				tx.Inlines.Clear()
				For Each str As String In strSplit
					If regex.Match(str).Success Then
						Dim r As New Run(str)
						r.Foreground = Brushes.DarkRed
						tx.Inlines.Add(r)
					Else
						tx.Inlines.Add(str)
					End If
				Next

			Else
				For i As Integer = 0 To System.Windows.Media.VisualTreeHelper.GetChildrenCount(TryCast(itx, DependencyObject)) - 1
					HighlightText(System.Windows.Media.VisualTreeHelper.GetChild(TryCast(itx, DependencyObject), i))
				Next
			End If
		End If
	End Sub

End Class
