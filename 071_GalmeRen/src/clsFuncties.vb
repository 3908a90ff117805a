Imports System.IO
Imports System.Windows

''' <summary>
''' Module-eigen functies van het dossier (de andere modules hebben elk hun eigen clsFuncties).
''' </summary>
Public Class clsFuncties

    ''' <summary>
    ''' Statistieken van één relatiedossier: mappen en bestanden in de map, en de registraties van de relatie.
    ''' Een map die niet bestaat geeft een lege tekst; de aanroeper toont dan zijn eigen melding.
    ''' </summary>
    Public Function sGetDossierStatistieken(ByVal PMdb As BRANODEX.DataBase, ByVal iRelatieID As Integer, ByVal sZoekCode As String, ByVal sDossierMap As String, ByVal pPositie As Point) As String
        If Not Directory.Exists(sDossierMap) Then Return ""
        Dim sTekst As String = "Dossier '" & sZoekCode & "':" & Environment.NewLine & Environment.NewLine
        sTekst &= "  - Aantal mappen in digitaal dossier: " & Directory.GetDirectories(sDossierMap, "*", SearchOption.AllDirectories).Length.ToString & Environment.NewLine
        sTekst &= New BRANODEX.File.DocMaker.ClsFileSearch().SGetDossierStatistieken(sDossierMap) & Environment.NewLine
        sTekst &= "  - Aantal geregistreerde bestanden: " & PMdb.GetCount("tblDocs", "Rel_id=" & iRelatieID).ToString
        Return sTekst
    End Function

End Class

''' <summary>
''' Miscelaneous.Bool_Hide_AP_DocsJN zet App.bHideAPDocs van deze module; de kernbibliotheek kent deze App niet.
''' </summary>
Public Module MiscelaneousExtensies

    ''' <summary>
    ''' Leest de systeeminstelling APDocsVerbergen: documenten van auditplan en leadsheets verbergen in het dossier.
    ''' </summary>
    <Runtime.CompilerServices.Extension()>
    Public Sub Bool_Hide_AP_DocsJN(ByVal PMmisc As BRANODEX.Miscelaneous)
        Dim PMdb As New BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)
        App.bHideAPDocs = CInt(PMdb.GetValue("APDocsVerbergen", "Systeem", "ID=1", 0)) <> 0
    End Sub

End Module
