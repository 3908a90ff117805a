Imports System.IO
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Imports System.Windows
Imports System.Windows.Controls
Imports BRANODEX


''' <summary>
''' Code voor frmMyMail
''' </summary>
Partial Public Class DocumentRegistrationOverview
	Inherits System.Windows.Window
	Implements INotifyPropertyChanged

#Region "Variabelen"

#Region "Variabelen gekoppeld aan een Control op frmMyMail"

	''' <summary>
	''' WithEvents lets methods attach to these controls through Handles clauses. Assigning another
	''' instance to a field moves those handlers from the old control to the new one. While a field
	''' is Nothing, none of its handlers run, so each field must be assigned before its events are
	''' expected.
	''' </summary>
	Friend WithEvents cmdVerversenMailBox As Button
	Friend WithEvents lblAantalMails As TextBlock
	Friend WithEvents UnregisteredDocumentsTabItem As TabItem
	Friend WithEvents lvwOngeregistreerdeBestanden As SortableWPFGridView.SortableListView
	Friend WithEvents optAlleDossiers As RadioButton
	Friend WithEvents optEnkelDossier As RadioButton
	Friend WithEvents txtInfoTekst_Copy As TextBlock
	Friend WithEvents cmdZoekRelatieKoppelenAanTab4 As Button
	Friend WithEvents cmdOpslaanRegistratieTab4 As Button
	Friend WithEvents cmdSelectAllTab4 As Button
	Friend WithEvents cmdDeSelectAllTab4 As Button
	Friend WithEvents txtAantalOngeregistreerdeBestanden As TextBlock
	Friend WithEvents txtGeselecteerdInLijstTab4 As TextBlock
	Friend WithEvents cmdZoekenTab4OngeregistreerdeBestanden As Button
	Friend WithEvents cmdHelpOngergeistreerdeBestanden As Button
	Friend WithEvents DocMakerMultiDoc As TabItem
	Friend WithEvents ctrlDocMakerMultiDoc As BRANODEX.File.DocMaker.ctrlMultiDoc20
	Friend WithEvents SignInDigiRecordIconButton As BRANODEX.Controls.IconButton
	Friend WithEvents SignOutDigiRecordIconButton As BRANODEX.Controls.IconButton
	Friend WithEvents imgDR As System.Windows.Controls.Image

#End Region


#End Region

#Region "Eigenschappen"

#End Region

End Class
