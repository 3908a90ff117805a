Imports System.IO
Imports System.Reflection
Imports GaldaRio
Imports Xunit

Namespace GaldaRioTests

    ''' <summary>
    ''' The screens whose rules run without the Access database: the administration list, the
    ''' settings screen and the depreciation table of one asset as a report.
    ''' </summary>
    <Collection("GaldaRio")>
    Public Class SchermTests

        <Fact>
        Public Sub AdministratiesKomenGesorteerdUitAdminXml()
            ZorgVoorScherm()
            Dim map As String = Path.Combine(Path.GetTempPath(), "galdario" & Guid.NewGuid().ToString("N"))
            Directory.CreateDirectory(map)
            Dim adm As New Admin
            adm.Tables(0).Rows.Add("B2", "Beta BV")
            adm.Tables(0).Rows.Add("A1", "Alfa BV")
            adm.WriteXml(Path.Combine(map, "admin.xml"))
            ' The program names it map & "\admin.xml"; without MONO_IOMAP that is one file name.
            If Not File.Exists(map & "\admin.xml") Then File.Copy(Path.Combine(map, "admin.xml"), map & "\admin.xml")
            TallanoMain.pSubDir = map
            Dim f As New frmKeuze
            f.Show()
            Assert.Equal({"<Bladeren>", "<Nieuw>", "A1 - Alfa BV", "B2 - Beta BV", "<Nieuw>"}, f.cboKeuze.Items.Cast(Of String)())
            Assert.False(f.btnDelete.Enabled)
            f.cboKeuze.SelectedIndex = 1
            Assert.True(f.grpNieuw.Visible)
            Assert.False(f.grpSelecteer.Visible)
            f.Hide()
        End Sub

        <Fact>
        Public Sub InstellingenVolgenMethodeEnBoekjaar()
            ZorgVoorScherm()
            TallanoMain.pBedrijf = "Test BV" : TallanoMain.pMethode = "2" : TallanoMain.pCalc = "1" : TallanoMain.pPeriode = 4
            TallanoMain.pAfrond = "2" : TallanoMain.pGroepeer = "1" : TallanoMain.pFormaat = "4" : TallanoMain.pPass = "GEHEIM"
            TallanoMain.pMaxBedrag = "450" : TallanoMain.pBoekperiode = "2024-03" : TallanoMain.pBoekjaar = False
            TallanoMain.pBoekBegin = "1-7" : TallanoMain.pBoekEind = "30-6" : TallanoMain.pInitG = True
            Dim f As New frmInstel
            f.Show()
            Assert.True(f.rbAfschrijf3.Checked)
            Assert.False(f.grpCalc.Enabled)
            Assert.True(f.rbCalc2.Checked)
            Assert.True(f.rbPeriode3.Checked)
            Assert.False(f.grpPeriode.Enabled)
            Assert.Equal({1D, 7D, 30D, 6D}, {f.nudBeginDag.Value, f.nudBeginMnd.Value, f.nudEindDag.Value, f.nudEindMnd.Value})
            f.nudEindMnd.Value = 2
            Assert.Equal(CDec(Date.DaysInMonth(Now.Year, 2)), f.nudEindDag.Value)
            f.rbAfschrijf1.Checked = True
            Assert.True(f.grpCalc.Enabled)
            Assert.True(f.rbCalc1.Checked)
            f.Hide()
        End Sub

        <Fact>
        Public Sub AfschrijfstaatPerJaarVoorHetRapport()
            Dim r = NieuwActief()
            TallanoMain.pAfrond = "1"
            Dim f As New frmTabel With {.pAf1 = r, .pMutatie = False, .pMethode = "Lineair"}
            f.Show()
            Dim staat As DataTable = f.ReportViewer1.LocalReport.DataSources("dsTabel_Staat13").Value
            Assert.Equal("GaldaRio.rvAfschrStaat12Per.rdlc", f.ReportViewer1.LocalReport.ReportEmbeddedResource)
            Assert.Equal({2020, 2021}, staat.Rows.Cast(Of DataRow).Select(Function(x) CInt(x("Jaar"))))
            Assert.Equal(500.0, staat.Rows(0)("Col12"))
            Assert.Equal({6000.0, 6000.0}, {staat.Rows(0)("Totaal"), staat.Rows(0)("Boekwaarde")})
            Assert.Equal(0.0, staat.Rows(1)("Boekwaarde"))
            f.Hide()
        End Sub

        <Fact>
        Public Sub AfschrijfstaatVanActiefAfgevoerdVoorDeEerstePeriodeIsLeeg()
            Dim r = NieuwActief()
            r("Afgevoerd") = True
            r("AfvoerDatum") = #6/30/2019#
            Dim f As New frmTabel With {.pAf1 = r, .pMutatie = False, .pMethode = "Lineair"}
            f.Show()
            Dim staat As DataTable = f.ReportViewer1.LocalReport.DataSources("dsTabel_Staat13").Value
            Assert.Empty(staat.Rows)
            f.Hide()
        End Sub

        <Fact>
        Public Sub VolgendeMutatieToontDieMutatieInDeVelden()
            Dim r = NieuwActief()
            Dim mut As New DataTable("Mutatie")
            For Each c In {"MutID:Int32", "Soort:String", "MutDat:DateTime", "Bedrag:Double", "TallanoID:Int32", "MutPercent:Double",
                           "BedrijfsEconomisch:Boolean", "Fiscaal:Boolean", "WOZAanpassing:Boolean", "Eenmalig:Boolean", "RestwaardeAanpassing:Boolean"}
                mut.Columns.Add(c.Split(":"c)(0), Type.GetType("System." & c.Split(":"c)(1)))
            Next
            mut.Rows.Add(1, "Uitbreiding", #3/1/2020#, 1000.0, 1, 0.0, True, True, False, False, False)
            mut.Rows.Add(2, "Ombouw", #6/1/2020#, 500.0, 1, 0.0, True, True, False, False, False)
            Dim f As New frmMut With {.pActRow = r}
            f.pMut = mut
            f.MutIndex = 1
            Assert.Equal({"2", "Ombouw"}, {f.txtMutID.Text, f.txtSoort.Text})
        End Sub

        <Fact>
        Public Sub InitieleAfschrijvingZonderGetalTeltAlsNul()
            ' The rule reads only its arguments; the form is not built, as its sort buttons need the user settings.
            Dim f As Object = Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(frmTallano))
            GC.SuppressFinalize(f)
            Dim toets = GetType(frmTallano).GetMethod("InitieelGelijkAanschaf", BindingFlags.NonPublic Or BindingFlags.Instance)
            Assert.False(CBool(toets.Invoke(f, {"1000", "geen"})))
            Assert.True(CBool(toets.Invoke(f, {"1000", "999"})))
        End Sub

        <Fact>
        Public Sub MeldingKrijgtDeGevraagdeRandkleur()
            ZorgVoorScherm()
            Using f As New frmMelding
                f.SetBorderColor(Drawing.Color.Green)
                Assert.Equal({Drawing.Color.Green, Drawing.Color.Green}, {f.borderTop.BackColor, f.borderBottom.BackColor})
            End Using
        End Sub

        <Fact>
        Public Sub MethodeZonderWaardeWordtViaDeTerugvalBindingGetoondEnBewaard()
            ZorgVoorScherm()
            ' Built with loadingTallano set, so that its sort buttons leave the user settings alone.
            Dim f = CType(Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(frmTallano)), frmTallano)
            GetType(frmTallano).GetField("loadingTallano", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, True)
            GetType(frmTallano).GetConstructor(Type.EmptyTypes).Invoke(f, Nothing)
            Dim t As New DataTable("Tallano")
            For Each c In ("TallanoID Code Omschrijving GroepCode SubGroepCode Selectie Percentage Periodes Aanschafwaarde InitAfschrijving Restwaarde " &
                           "Herinvestering Opmerking DatumAanschaf Datumingebruik Einddatum EinddatumFiscaal InvestBedrag InvestPercent JaarInvestaftrek " &
                           "Verzekermij VerzekerdBedrag PolisNr Geldigtot BWinvoer BWdatum BWJaarAf Afvoerdatum AfvoerReden VerkoopBedrag BoekWinst " &
                           "RestwaardeFiscaal WOZ PercentageFiscaal PeriodesFiscaal GebouwID BoekWinstFiscaal").Split(" "c)
                t.Columns.Add(c)
            Next
            t.Columns.Add("methode", GetType(Integer)) ' empty: the direct binding of the method fails on it
            For Each c In {"Investaftrek", "Verzekering", "Akkoord", "EigenGebruik"}
                t.Columns.Add(c, GetType(Boolean)).DefaultValue = False
            Next
            t.Rows.Add()
            Dim h As IntPtr = f.cboMethode.Handle ' a created control, as on the shown form, writes its value back
            GetType(frmTallano).GetField("mTallano", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, t)
            GetType(frmTallano).GetMethod("UpdateBind", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, Nothing)

            Assert.Equal(-1, f.cboMethode.SelectedIndex)
            f.cboMethode.SelectedIndex = 4
            For Each b As System.Windows.Forms.Binding In f.cboMethode.DataBindings
                b.WriteValue() ' as on leaving the box
            Next
            Assert.Equal(4, CInt(t.Rows(0)("methode")))
            f.Dispose()
        End Sub

        <Fact>
        Public Sub RijVanHetOpenActiefOpnieuwKiezenLaatDeRijwisselingAan()
            ZorgVoorScherm()
            Dim f = CType(Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(frmTallano)), frmTallano)
            Dim veld = Function(naam As String) GetType(frmTallano).GetField(naam, BindingFlags.NonPublic Or BindingFlags.Instance)
            veld("loadingTallano").SetValue(f, True)
            GetType(frmTallano).GetConstructor(Type.EmptyTypes).Invoke(f, Nothing)
            Dim t As New DataTable("Tallano")
            t.Columns.Add("TallanoId", GetType(Integer))
            t.Rows.Add(1)
            veld("mTallano").SetValue(f, t)
            f.dgvTallano.Columns.Add("actID", "ID")
            f.dgvTallano.Rows.Add(New Object() {1})
            ' The open asset's row, now at another grid position (as after sorting).
            veld("currentRecordIndex").SetValue(f, 0)
            veld("currentGridRecord").SetValue(f, 5)
            GetType(frmTallano).GetMethod("dgvTallano_RowEnter", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {f.dgvTallano, New System.Windows.Forms.DataGridViewCellEventArgs(0, 0)})

            ' Mono's grid keeps its RowEnter handlers under this key.
            Dim handlers = CType(GetType(System.ComponentModel.Component).GetProperty("Events", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f.dgvTallano), System.ComponentModel.EventHandlerList)
            Assert.NotNull(handlers(GetType(System.Windows.Forms.DataGridView).GetField("RowEnterEvent", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)))
            f.Dispose()
        End Sub
    End Class

End Namespace
