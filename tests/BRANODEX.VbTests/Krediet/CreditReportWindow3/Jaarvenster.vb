Imports System.IO
Imports System.Reflection
Imports System.Xml
Imports BRANODEX
Imports FenriRaKrediet

Namespace Krediet.CreditReportWindow3

    ''' <summary>
    ''' A credit-report year window without its view: WPF does not run under Mono, so the window is made without its
    ''' constructor and its controls are the WPF stand-ins (stubs/PresentationFramework, PresentationCore), each named
    ''' as the field its view's Connect fills. Its steps are called as its handlers call them.
    ''' </summary>
    Friend Class Jaarvenster
        Inherits Jaarvensterbasis

        Friend ReadOnly Map As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "kr" & Guid.NewGuid.ToString("N"))).FullName
        Private mDb As DataBase

        ''' <summary>
        ''' The window of the taxonomy year, with what its constructor sets before its view loads: the year's DataSet
        ''' and its tables, the section names, and the helpers with the year's shipped element list.
        ''' </summary>
        Friend Sub New(naam As String, jaar As Integer)
            MyBase.New(naam)
            Dim ds = CType(Activator.CreateInstance(Soort.Assembly.GetType("FenriRaKrediet.DataSetKredietrapportage" & jaar)), DataSet)
            Zet("PMdsXbrl", ds)
            For Each dt As DataTable In ds.Tables
                Zet(dt.TableName, dt)
            Next
            Dim onderdelen = {"sAlgemeen", "Algemene gegevens", "sBalans", "Balans", "sWenv", "Winst-en-verliesrekening", "sGrondslagen", "Grondslagen",
                "sToelichtingBalans", "Toelichting op de balans", "sToelichtingWenv", "Toelichting op de winst-en-verliesrekening",
                "sOverigeToelichtingen", "Overige toelichtingen", "sOverigeGegevens", "Overige gegevens", "sXbrlDatum", "yyyy-MM-dd"}
            For i = 0 To onderdelen.Length - 1 Step 2
                Zet(onderdelen(i), onderdelen(i + 1))
            Next
            Zet("iRapportageJaar", jaar) : Zet("PMmisc", New Miscelaneous)
            Zet("PMfuncties", New clsFuncties(jaar))
        End Sub

        ''' <summary>
        ''' The data file for SBR Manager of a BV's report of the year, built in the steps of MaakExportXml with the names
        ''' the window sets: general data and balance sheet with an element for natural persons only, and a rent contract.
        ''' </summary>
        Friend Function Databestand(jaar As Integer) As String
            For Each n In {"DataBridge", "DataSource", "DataGroup", "DataRow", "ScenarioElement", "AccountCode", "AccountName", "AccountValue", "Finalize"}
                Soort.GetField("s" & n, Alles Or BindingFlags.IgnoreCase).SetValue(W, "dbsx:" & n)
            Next
            Zet("sPrefixDatabridge", "dbsx") : Zet("sXsiURL", "http://www.w3.org/2001/XMLSchema-instance")
            Zet("sCommonURL", "http://xbrlone.com/xbrl/xsd/2008/semansys-common-2008-03-31.xsd")
            Zet("sDatabridgeURL", "http://xbrlone.com/xbrl/xsd/2008/semansys-databridge-2008-03-31.xsd")
            Zet("sSchemeURL", "http://www.semansys.com/xbrl/databridge/v2.1/2008-03-31 http://xbrlone.com/xbrl/xsd/2008/semansys-databridge-2008-03-31.xsd")
            Zet("sActieveRechtsvorm", "Besloten vennootschap") : Zet("sActieveGrondslagType", "Commercieel")
            Lees("txtStartDateForFinancialPeriod").SelectedDate = New Date(jaar, 1, 1)
            Lees("txtEndDateForFinancialPeriod").SelectedDate = New Date(jaar, 12, 31)
            Dim krediet = Rij("Krediet") : krediet("AlgemeenPostbusAdres") = False : krediet("AlgemeenBuitenlandsAdres") = False
            Dim alg = Rij("Algemeen") : alg("bankcd_RegistrationChamberOfCommerce") = "12345678" : alg("StreetNameNL") = "Dorpsstraat" : alg("POBoxNumberNL") = "12"
            alg("DocumentAdoptionStatus") = False : alg("FinancialPeriodDifferentThanAnnualStatus") = False
            alg("StartDateForFinancialPeriod") = New Date(jaar, 1, 1) : alg("EndDateForFinancialPeriod") = New Date(jaar, 12, 31)
            Rij("Balans")("Goodwill") = "100" : Rij("Balans")("EquityBusinessNaturalPersons") = "50"
            Dim spec = CType(Lees("virtualPMdtToelichtingBalansMeervoudig"), DataTable)
            Dim r = spec.NewRow() : r("ID") = "RentContractsSpecification" : r("GUID") = "g1" : r("IsVorigePeriode") = False
            r("ObjectIdentificationRentContracts") = "Pand A" : r("EntityName") = "Dochter BV"
            spec.Rows.Add(r)

            Dim doc As New XmlDocument
            Roep("MaakXmlDeclaration", doc)
            Dim root = Roep("MaakXmlRoot", doc)
            Roep("MaakXmlHeader", doc, root)
            Dim groep = Roep("MaakXmlDataGroup", doc, Roep("MaakXmlDatasource", doc, root), False)
            Roep("MaakXmlEnkelvoudig", doc, groep, alg.Table, "Algemeen", False)
            Roep("MaakXmlEnkelvoudig", doc, groep, Rij("Balans").Table, "Balans", False)
            Roep("MaakXmlMeervoudig", doc, groep, spec, "", "", False, False)
            Return doc.OuterXml
        End Function

        ''' <summary>SQLite over ODBC with the given tables, as the window's database.</summary>
        Friend Function Db(veld As String, ParamArray sql As String()) As DataBase
            mDb = New DataBase("Driver=SQLite3;Database=" & Path.Combine(Map, "pm.db"))
            For Each s As String In sql
                mDb.ExecSQL(s)
            Next
            Zet(veld, mDb)
            Return mDb
        End Function

        ''' <summary>Mono's ODBC has no schema metadata, so the column types DataBase looks up are put in its cache.</summary>
        Friend Sub Kolommen(tabel As String, ParamArray kolommen As String())
            Dim t As Type = GetType(DataBase)
            For Each k As String In kolommen
                CType(t.GetField("htColumnTypes", Alles).GetValue(mDb), Hashtable)(tabel & "." & k.Split(":"c)(0)) = k.Split(":"c)(1)
                CType(t.GetField("htColumnSizes", Alles).GetValue(mDb), Hashtable)(tabel & "." & k.Split(":"c)(0)) = 0
            Next
            t.GetField("strCurrentTable", Alles).SetValue(mDb, tabel.ToLower)
        End Sub

        ''' <summary>Row 0 (the current period) of a table of the year's DataSet, made when it is not there.</summary>
        Friend Function Rij(tabel As String) As DataRow
            Dim dt = CType(Lees("virtualPMdt" & tabel), DataTable)
            If dt.Rows.Count = 0 Then dt.Rows.Add(dt.NewRow())
            Return dt.Rows(0)
        End Function


    End Class

End Namespace
