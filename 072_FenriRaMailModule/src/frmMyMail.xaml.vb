Imports System.IO
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports BRANODEX


''' <summary>
''' Code voor frmMyMail
''' </summary>
Partial Public Class DocumentRegistrationOverview
	Inherits System.Windows.Window
	Implements INotifyPropertyChanged

#Region "Variabelen"

	''' <summary>
	''' Single PM_Mail instance created with the window and kept for its whole lifetime.
	''' </summary>
	Private PMmail As New PM_Mail

#Region "Variabelen gekoppeld aan een Control op frmMyMail"


#End Region


#End Region

#Region "Eigenschappen"

	''' <summary>
	''' Backing command for signing in to DigiRecord; it is built in the constructor, so the setter
	''' is only needed to replace it later.
	''' </summary>
	Public Property SignInDigiRecordCommand As ICommand
		Get
			Return _SignInDigiRecordCommand
		End Get
		Set(value As ICommand)
			_SignInDigiRecordCommand = value
		End Set
	End Property

	Public Property SignOutDigiRecordCommand As ICommand
		Get
			Return _SignOutDigiRecordCommand
		End Get
		Set(value As ICommand)
			_SignOutDigiRecordCommand = value
		End Set
	End Property

	''' <summary>
	''' DigiRecord wordt hoogstens eens per drie seconden gevraagd of de gebruiker is aangemeld; daartussen geldt de vorige uitkomst.
	''' </summary>
	Public ReadOnly Property IsDigiRecordAuthenticated As Boolean
		Get
			' Example: if the last check was at 10:00:00, a read at 10:00:02 returns the stored
			' result, while a read at 10:00:04 asks DigiRecord again; a null timestamp forces a
			' fresh check.
			If Not _lastCheckedDigiRecordAuthenticated.HasValue OrElse DateTime.Now.Subtract(TimeSpan.FromSeconds(3)) > CType(_lastCheckedDigiRecordAuthenticated, DateTime) Then
				' The timestamp is stored before DigiRecord is asked, so it marks the start of the
				' three-second window.
				_lastCheckedDigiRecordAuthenticated = DateTime.Now
				' AndAlso means IsAuthenticated is not called when registration is disabled, and
				' the result is then False; SetProperty raises PropertyChanged from inside this
				' getter only when the answer changed.
				SetProperty(_isDigiRecordAuthenticated, BRANODEX.File.DigiRecord.DigiRecordAccess.IsRegistrationEnabled() AndAlso BRANODEX.File.DigiRecord.DigiRecordAccess.IsAuthenticated(), "IsDigiRecordAuthenticated")
			End If
			Return _isDigiRecordAuthenticated
		End Get
	End Property

#End Region

#Region "Opstarten"

	''' <summary>
	''' Bouwt het venster (frmMyMail) op: de database, de query van het overzicht, de periode van de vorige keer en de bestandenboom.
	''' </summary>
	Public Sub New()
		InitializeComponent()

		' Sign-in can run only while not authenticated; every CanExecute check reads the cached
		' property, so at most one DigiRecord call per three seconds.
		_SignInDigiRecordCommand = New BRANODEX.RelayCommand(New Action(Of Object)(AddressOf SignInDigiRecord), Function(parameter) Not IsDigiRecordAuthenticated)
		' Mirror of the sign-in command: sign-out is enabled only while the cached state says
		' authenticated.
		_SignOutDigiRecordCommand = New BRANODEX.RelayCommand(New Action(Of Object)(AddressOf SignOutDigiRecord), Function(parameter) IsDigiRecordAuthenticated)

		' App-wide count of open windows, raised once per constructed window.
		App.app_iNumberOfOpenedWindows += 1

		PMmisc = New BRANODEX.Miscelaneous
		PMfunctie = New BRANODEX.Functies
		PMlvwCustomizeColumns = New BRANODEX.clsCustomizeListViewColumnOrder
		ClsPMDocMakerGeneral = New BRANODEX.File.DocMaker.ClsDocMakerGeneral
		ClsPMDocMakerFileSearch = New BRANODEX.File.DocMaker.ClsFileSearch
		frm = New frmMsgBox
		virtualPMdtOngeregistreerdeBestanden = New DataTable
		PMdb = New BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)
		' A second DataBase object on the same ODBC connection string, separate from PMdb.
		DatabaseHelper = New BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)

		' Person, administrator flag and digital-dossier setting are read once here, when the
		' window is built.
		priv_iPersoonID = App.PersoonID
		priv_bBeheerder = App.IsBeheerder
		priv_sDigDos = BRANODEX.Configuration.ConfigService.Current.DigitaalDossier

		' Eén regel per bestandsregistratie; de post (in of uit) en de namen komen uit afgeleide tabellen, zodat de
		' filters van VulOverzichtsLijst hun kolommen (PostNrIn, PostInVoldaan, ...) in de WHERE kunnen noemen.
		priv_strSQLSELECT = " SELECT tblDocs.Doc_id AS ID, CONVERT(VarChar, tblDocs.Doc_id) AS Doc_id," &
			" CASE WHEN tblDocs.DigiRecordDocumentID Is Not Null THEN 'DR' ELSE '-' END AS RegistratieType, 'Ja' AS BestandGevondenInDossier, 'Ja' AS PadGevondenInDossier," &
			" CASE WHEN tblDocs.DatumImport Is Null THEN '-' ELSE CONVERT(char(10), tblDocs.DatumImport, 105) END AS Datum, DATEPART(ISO_WEEK, tblDocs.DatumImport) AS WeekNr," &
			" CASE WHEN PostNrIn Is Not Null THEN 'Post in' ELSE (CASE WHEN PostNrUit Is Not Null THEN 'Post uit' ELSE '-' END) END AS Type," &
			" CASE WHEN PostNrIn Is Not Null THEN CONVERT(VarChar(10), PostNrIn) ELSE (CASE WHEN PostNrUit Is Not Null THEN CONVERT(VarChar(10), PostNrUit) ELSE '-' END) END AS PostNr," &
			" CASE WHEN PostNrIn Is Not Null THEN (CASE WHEN PostInVoldaan<>0 THEN 'True' ELSE 'False' END) ELSE (CASE WHEN PostNrUit Is Not Null AND PostUitVoldaan<>0 THEN 'True' ELSE 'False' END) END AS AfgehandeldJN," &
			" tblDocs.Registrant, tblPersoneelEigen.PersoneelsId AS RegistrantPersoneelsID, tblDocs.Rel_id AS RelatieID, tblNAW.Zoekcode AS DossierZoekcode, tblNAW.BedrijfsNaam AS DossierBedrijfsNaam," &
			" tblPersonen.VolledigeNaam AS CP, tblDocs.GekoppeldeMailcode AS Mailcode, PostInBestemdVoor AS Ontvanger, AfkomstigVanZoekcode, PostUitVerzondenDoorPersoneelsID AS Verzender, VerzondenAanZoekcode," &
			" tblDocs.DatumImport AS DocumentDatum, tblDocs.Naam AS DocumentNaam, tblDocs.Pad AS DocumentPad, tblDocs.Ond AS DocumentOnderwerp, tblDocs.Ref AS DocumentReferentie, tblDocs.Tref AS DocumentTrefwoorden, tblDocs.Opm AS DocumentOmschrijving"
		' The FROM part ends in a WHERE, so any filter added later must start with AND; documents
		' without a path never appear. The PostIn and PostUit derived tables are left-joined, so
		' documents without post still show, with Type '-'.
		priv_strSQLFROM = " FROM tblDocs" &
			" LEFT JOIN bb_leadsheet_documents ON tblDocs.Doc_id = bb_leadsheet_documents.doc_id" &
			" LEFT JOIN tblGeleideJRData ON tblDocs.Doc_id = tblGeleideJRData.DocID" &
			" LEFT JOIN tblPersoneelEigen ON tblDocs.Registrant = tblPersoneelEigen.PersoonID" &
			" LEFT JOIN tblNAW ON tblDocs.Rel_id = tblNAW.RelatieID" &
			" LEFT JOIN tblPersonen ON tblDocs.GekoppeldeCPID = tblPersonen.ID" &
			" LEFT JOIN (SELECT tblPostInkomend.GekoppeldeDocID AS PostInDocID, tblPostInkomend.PostNummer AS PostNrIn, tblPostInkomend.Voldaan AS PostInVoldaan, Voor.PersoneelsId AS PostInBestemdVoor," &
			" tblPostInkomend.Van AS PostInAfkomstigVanRelatieID, Van.Zoekcode AS AfkomstigVanZoekcode FROM tblPostInkomend LEFT JOIN tblPersoneelEigen AS Voor ON Voor.PersoonID = tblPostInkomend.Voor" &
			" LEFT JOIN tblNAW AS Van ON Van.RelatieID = tblPostInkomend.Van) AS PostIn ON PostIn.PostInDocID = tblDocs.Doc_id" &
			" LEFT JOIN (SELECT tblPostUitgaand.GekoppeldeDocID AS PostUitDocID, tblPostUitgaand.PostNummer AS PostNrUit, tblPostUitgaand.[Check] AS PostUitVoldaan, Door.PersoneelsId AS PostUitVerzondenDoorPersoneelsID," &
			" tblPostUitgaand.Aan AS PostUitVerzondenAanRelatieID, Aan.Zoekcode AS VerzondenAanZoekcode FROM tblPostUitgaand LEFT JOIN tblPersoneelEigen AS Door ON Door.PersoonID = tblPostUitgaand.Van" &
			" LEFT JOIN tblNAW AS Aan ON Aan.RelatieID = tblPostUitgaand.Aan) AS PostUit ON PostUit.PostUitDocID = tblDocs.Doc_id" &
			" WHERE tblDocs.Pad Is Not Null"
		' Newest imports first; in SQL Server, rows with a null DatumImport sort last under DESC.
		priv_strSQLORDERBY = " ORDER BY tblDocs.DatumImport DESC"

		' De periode van de vorige keer (frmClose bewaart haar).
		Select Case BRANODEX.Configuration.ConfigService.Current.GetVariable(Of String)("PM-Record", "DossierLaden", "AantalDagenTerug", "Onbeperkt")
			Case "DezeWeek" : optShowDezeWeek.IsChecked = True
			Case "DezeMaand" : optShowDezeMaand.IsChecked = True
			Case "DertigDagen" : optShowAfgelopen31dagen.IsChecked = True
			Case "NegentigDagen" : optShowAfgelopen90dagen.IsChecked = True
			Case "DitJaar" : optShowDitJaar.IsChecked = True
			Case "DrievijfenzestigDagen" : optShowAfgelopen365dagen.IsChecked = True
			Case "ZevendertigDagen" : optShowAfgelopen730dagen.IsChecked = True
			' Any unknown stored value, including the default "Onbeperkt", selects Today.
			Case Else : optShowVandaag.IsChecked = True
		End Select
		' The handler is called directly with no sender or event arguments, after the stored
		' period option has been checked.
		optVandaag_Click(Nothing, Nothing)

		' Column order of the overview list is restored per assembly and window name.
		PMlvwCustomizeColumns.InitialiseerListViewColumnOrder(My.Application.Info.AssemblyName, Name, lvwOverzichtBestandsRegistraties, "ID")

		VulNetwerkTV()
		InitializeDocumentRegistration()
	End Sub

	''' <summary>
	''' Assigns and notifies only on a real change by the default equality comparer, so repeated
	''' equal results raise no PropertyChanged.
	''' </summary>
	Private Sub SetProperty(Of TProperty)(ByRef field As TProperty, value As TProperty, propertyName As String)
		If Not Collections.Generic.EqualityComparer(Of TProperty).Default.Equals(field, value) Then
			field = value
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub

	Private Sub SignInDigiRecord(parameter As Object)
		Try
			' A cancelled sign-in ends here without an error dialog; other failures are shown with
			' full exception text.
			BRANODEX.File.DigiRecord.DigiRecordAccess.SignIn()
		Catch ex As OperationCanceledException
		Catch ex As Exception
			BRANODEX.CompositeControls.Show.Dialog.Error("Er is een fout opgetreden bij het inloggen bij DigiRecord", ex.ToString(), Me)
		Finally
			' Clearing the timestamp in Finally makes the next read query DigiRecord again,
			' whatever the outcome. The event makes bindings and the command predicates re-read
			' the property.
			_lastCheckedDigiRecordAuthenticated = Nothing
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("IsDigiRecordAuthenticated"))
		End Try
	End Sub

	''' <summary>
	''' Unlike sign-in there is no Try, so if SignOut throws, the cached state is not reset and no
	''' event is raised.
	''' </summary>
	Private Sub SignOutDigiRecord(parameter As Object)
		BRANODEX.File.DigiRecord.DigiRecordAccess.SignOut()
		' Same invalidation as after sign-in, so the command states switch without waiting out the
		' three-second window.
		_lastCheckedDigiRecordAuthenticated = Nothing
		RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("IsDigiRecordAuthenticated"))
	End Sub

#End Region

End Class
