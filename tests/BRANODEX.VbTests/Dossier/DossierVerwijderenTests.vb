Imports System.IO
Imports Xunit

Namespace Dossier

    ''' <summary>Het digitaal dossier van aangevinkte relaties verwijderen (DigitalDossierWindow).</summary>
    Public Class DossierVerwijderenTests

        <Fact>
        Public Sub RelatieZonderZoekcodeLaatDeDossiersVanAnderenStaan()
            Dim v As New DossierVenster("DigitalDossierWindow", "CREATE TABLE tblDocs (Doc_id INT, Rel_id INT)", "CREATE TABLE bb_leadsheet_documents (CompanyID INT)",
                                        "CREATE TABLE tblPostInkomend (Tbv INT)", "CREATE TABLE tblPostUitgaand (DossierVan INT)")
            Dim melding As Object = v.W.GetType().GetField("frm", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(v.W)
            Dim info = melding.GetType().GetProperty("txtProcedureInfo", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance)
            info.SetValue(melding, Activator.CreateInstance(info.PropertyType))
            Directory.CreateDirectory(v.Pad("JANSEN"))
            Directory.CreateDirectory(v.Pad("PIET"))
            Dim dt As New DataTable
            For Each k As String In {"Koppelen", "RelatieID", "ZoekCode", "DossierAanwezig"}
                dt.Columns.Add(k)
            Next
            dt.Rows.Add("True", 7, "", "Ja")
            dt.Rows.Add("True", 8, "PIET", "Ja")
            v.Zet("PMdtKlanten", dt)

            GalmeRen.App.pub_bAdminPWDok = True
            Try
                v.Roep("mnuDossierVerwijderen_Click", Nothing, Nothing)
            Finally
                GalmeRen.App.pub_bAdminPWDok = False
            End Try

            Assert.True(Directory.Exists(v.Pad("JANSEN")))
            Assert.False(Directory.Exists(v.Pad("PIET")))
        End Sub

    End Class

End Namespace
