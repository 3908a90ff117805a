''' <summary>
''' Gedeelde gegevens van PM-InstallerR9: bij het opstarten (App) gevuld en door de vensters en controles gelezen en bijgewerkt.
''' </summary>
Public Module Application

    Public sOpstartArgs As String = ""
    Public app_iNumberOfOpenedWindows As Integer = 0
    Public pub_sURL_Downloadstring As String = ""
    Public pub_sLicentieSleutel As String = ""
    Public pub_sLicentiePWD As String = ""
    Public pub_iOfficeversie As Integer = 0
    Public pub_blnOffice32bitJN As Boolean = False
    Public blnFrameWork48JN As Boolean = False
    Public pub_bInstalledItemsFileBestaatJN As Boolean = False
    Public pub_sDBversie As String = ""
    Public pub_sDatumSyntax As String = ""
    Public pub_sSQLServerVersion As String = ""
    Public pub_sSQLServerEdition As String = ""
    Public pub_sSQLServerLanguage As String = ""
    Public pub_sPMRecordFileSize As String = ""
    Public pub_sPMRecordLogfileSize As String = ""
    Public pub_iAantalBerichten As Integer = 0
    Public pub_iAantalDagregistraties As Integer = 0
    Public pub_iAantalDocumentregistraties As Integer = 0
    Public pub_iAantalEntiteiten As Integer = 0
    Public pub_iAantalFacturen As Integer = 0
    Public pub_iAantalWerkprogrammas As Integer = 0
    Public pub_iAantalKlanten As Integer = 0
    Public pub_iAantalPersonen As Integer = 0
    Public pub_iAantalPMReports As Integer = 0
    Public pub_iAantalVoortgangsWerkzaamheden As Integer = 0

End Module
