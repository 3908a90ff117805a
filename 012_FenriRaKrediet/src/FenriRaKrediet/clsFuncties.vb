' Shared helper for the credit-report windows. It loads lookup tables of countries, data types and
' report elements from XML files embedded in the assembly, answers lookups against them, and
' builds the SQL text that the windows run against the client database. The element lookups and
' taxonomy mappings only give results after the constructor has received a reporting year, because
' only then are the tables filled. Other members format client and share-capital summaries from
' database readers, check SBI codes per year, derive combo indexes and menu states, and open other
' windows or an external program. Methods that take a database object run their own query and
' close the reader before returning normally.
Imports System.Text.RegularExpressions
Imports System.Data.Odbc
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media
Imports System.Windows.Media.Imaging

Namespace FenriRaKrediet
Public Class clsFuncties

    Private PMlic As BRANODEX.Domain.Licentie = Nothing
    ''' <summary>
    ''' Helper instance that the methods below use to read the selected list-view row, show messages
    ''' and open the manual.
    ''' </summary>
    Private PMmisc As New BRANODEX.Miscelaneous
    ''' <summary>
    ''' Prefix of every embedded resource name. A resource is addressed as prefix, dot and file
    ''' name, e.g. "FenriRaKrediet.Landen.xml".
    ''' </summary>
    Private resourceAssemblyName As String = "FenriRaKrediet"

    ''' <summary>
    ''' The three lookup tables are public and start empty. They are filled only when the
    ''' constructor gets a reporting year, so an instance created without a year answers every
    ''' element lookup with an empty string.
    ''' </summary>
    Public PMdtLandCodes As New DataTable
    Public PMdtDataTypen As New DataTable
    Public PMdtElementen As New DataTable

    'Constructor
    Public Sub New(Optional iRapportageJaar As Integer = -1)

        ' Het Krediet-object kan "los" worden aangeroepen, waarbij in iRapportageJaar niets wordt meegegeven.
        ' In dat geval worden onderstaande xml-bestanden niet ingelezen

        If iRapportageJaar <> -1 Then

            '------------------------------------------------------------------------------------------------------------------------------------------------------------
            ' LANDEN
            '------------------------------------------------------------------------------------------------------------------------------------------------------------
            'Lees het XML-bestand met Landen in
            Dim DsLanden As New DataSet
            DsLanden.DataSetName = "Landen"
            ' Reads the country list from the embedded resource, and the rows end up in the table
            ' named "Land". The name of that table comes from the XML element name, not from the
            ' DataSet name set above.
            Dim myLandenStream As System.IO.Stream = GetType(clsFuncties).Assembly.GetManifestResourceStream(Me.resourceAssemblyName & ".Landen.xml")
            DsLanden.ReadXml(myLandenStream)

            'Maak een DataTable van het XML-bestand
            PMdtLandCodes = DsLanden.Tables("Land")

            '------------------------------------------------------------------------------------------------------------------------------------------------------------
            ' DATATYPEN
            '------------------------------------------------------------------------------------------------------------------------------------------------------------
            'Lees het XML-bestand met Datatypen in
            Dim DsDatatypen As New DataSet
            DsDatatypen.DataSetName = "DataTypen"
            Dim myDatatypenStream As System.IO.Stream

            'Maak eerst al vast de juiste tabel
            'Vervolgens kan de XML ook echt worden ingelezen
            PMdtDataTypen.Columns.Add("ID")
            ' The data-type table gets its columns before the XML is read, so that ReadXml fills
            ' these typed columns instead of inferring every column as text.
            PMdtDataTypen.Columns.Add("Type")
            PMdtDataTypen.Columns.Add("Lengte")
            PMdtDataTypen.Columns.Add("LengteVerplicht")
            PMdtDataTypen.Columns.Add("Alfabetisch")
            PMdtDataTypen.Columns.Add("Decimalen")
            PMdtDataTypen.Columns.Add("StringFormat")
            PMdtDataTypen.Columns.Add("Positief")
            PMdtDataTypen.Columns.Add("Negatief")
            PMdtDataTypen.Columns.Add("Min")
            PMdtDataTypen.Columns.Add("Max")
            PMdtDataTypen.Columns.Add("Min2")
            PMdtDataTypen.Columns.Add("ToegestaneWaarden")

            ' The four flag columns become Boolean with default False, so a data type whose XML
            ' leaves out such a flag reads as False rather than DBNull. All other columns stay
            ' text, including Min, Max and Decimalen.
            For Each xColumn As DataColumn In PMdtDataTypen.Columns

                If xColumn.ColumnName = "LengteVerplicht" Or xColumn.ColumnName = "Alfabetisch" Or xColumn.ColumnName = "Positief" Or xColumn.ColumnName = "Negatief" Then
                    xColumn.DataType = GetType(Boolean)
                    xColumn.DefaultValue = False
                Else
                    xColumn.DataType = GetType(String)
                End If

            Next

            PMdtDataTypen.TableName = "DataType"
            ' The table must be added to the DataSet under the name "DataType" before ReadXml
            ' runs, so the XML rows land in this pre-built table. The lookup after the read
            ' returns this same table, now filled.
            DsDatatypen.Tables.Add(PMdtDataTypen)

            'Lees de datatypen in
            myDatatypenStream = GetType(clsFuncties).Assembly.GetManifestResourceStream(Me.resourceAssemblyName & ".DataTypen.xml")
            DsDatatypen.ReadXml(myDatatypenStream)

            'Maak een DataTable van het XML-bestand
            PMdtDataTypen = DsDatatypen.Tables("DataType")

            '------------------------------------------------------------------------------------------------------------------------------------------------------------
            ' ELEMENTEN
            '------------------------------------------------------------------------------------------------------------------------------------------------------------
            Dim sJaar As String = "2015"
            ' From 2015 onward one shared element file is used. Earlier years load their own file,
            ' so year 2013 reads "Elementen2013.xml" while 2018 reads "Elementen2015.xml".
            If iRapportageJaar < 2015 Then
                sJaar = iRapportageJaar.ToString
            End If

            'Lees het XML-bestand met Elementen in
            Dim DsElementen As New DataSet
            DsElementen.DataSetName = "Elementen"
            Dim myElementenStream As System.IO.Stream = GetType(clsFuncties).Assembly.GetManifestResourceStream(Me.resourceAssemblyName & ".Elementen" & sJaar & ".xml")
            DsElementen.ReadXml(myElementenStream)

            'Maak een DataTable van het XML-bestand
            PMdtElementen = DsElementen.Tables("Element")

        End If

    End Sub

    ''' <summary>
    ''' Returns the embedded map XML for a year up to 2014, e.g. "Map2012.xml" for 2012. For later
    ''' years it returns Nothing, and it also gives Nothing when no resource of that name exists, so
    ''' the caller must check for Nothing before reading the stream.
    ''' </summary>
    Public Function HaalStreamMapXML(iRapportageJaar As Integer) As System.IO.Stream
        ' Years from 2015 on have no map file and return Nothing before any resource lookup.
        If iRapportageJaar > 2014 Then Return Nothing
        Return GetType(clsFuncties).Assembly.GetManifestResourceStream(Me.resourceAssemblyName & ".Map" & iRapportageJaar.ToString & ".xml")
    End Function

    ''' <summary>
    ''' Looks up an element by its ID in the element table and returns its DataType column as text.
    ''' An unknown code, or a table that was never loaded, gives "". If several rows share the ID,
    ''' the first match wins.
    ''' </summary>
    Public Function HaalDataTypeVanElement(sCode As String) As String
        Dim foundRows() As DataRow
        ' DataTable.Select takes a filter expression, so the code is placed between single quotes
        ' as a string literal in that expression.
        foundRows = Me.PMdtElementen.Select("ID='" & sCode & "'")
        If foundRows.Count = 0 Then
            Return ""
        Else
            Return foundRows.First.Item("DataType").ToString
        End If
    End Function

    ''' <summary>
    ''' Same lookup as HaalDataTypeVanElement, but returns the Omschrijving column; "" when the ID
    ''' is not found.
    ''' </summary>
    Public Function HaalOmschrijvingVanElement(sCode As String) As String
        Dim foundRows() As DataRow
        foundRows = Me.PMdtElementen.Select("ID='" & sCode & "'")
        If foundRows.Count = 0 Then
            Return ""
        Else
            Return foundRows.First.Item("Omschrijving").ToString
        End If
    End Function

    ''' <summary>
    ''' Same lookup again, returning the Prefix column; "" when the ID is not found.
    ''' </summary>
    Public Function HaalPrefixVanElement(sCode As String) As String
        Dim foundRows() As DataRow
        foundRows = Me.PMdtElementen.Select("ID='" & sCode & "'")
        If foundRows.Count = 0 Then
            Return ""
        Else
            Return foundRows.First.Item("Prefix").ToString
        End If
    End Function

    ''' <summary>
    ''' Turns an internal element code into the name used in the taxonomy by stripping a prefix or a
    ''' location suffix from a fixed set of codes. For example "nlcd2_FirstName" becomes "FirstName"
    ''' and "CountryNameAbroad" becomes "CountryName". Any code not listed is returned unchanged, so
    ''' new codes pass through as they are.
    ''' </summary>
    Public Function HaalJuisteTaxonomieCode(sCode As String) As String
        If sCode = "bankcd_RegistrationChamberOfCommerce" Then
            Return sCode.Replace("bankcd_", "")

        ElseIf sCode = "nlcd_FirstName" Then
            Return sCode.Replace("nlcd_", "")
        ElseIf sCode = "nlcd_FamilyName" Then
            Return sCode.Replace("nlcd_", "")

        ElseIf sCode = "nlcd2_FirstName" Then
            Return sCode.Replace("nlcd2_", "")
        ElseIf sCode = "nlcd2_FamilyName" Then
            Return sCode.Replace("nlcd2_", "")

        ElseIf sCode = "HouseNumberAdditionAbroad" Then
            ' The Abroad and NL variants of house-number addition, region, PO box and country map
            ' to the same taxonomy name. The tuple they belong to, not the element name, tells the
            ' two address kinds apart (see HaalEnkelvoudigeTupleID).
            Return sCode.Replace("Abroad", "")
        ElseIf sCode = "NameRegionAbroad" Then
            Return sCode.Replace("Abroad", "")
        ElseIf sCode = "POBoxNumberAbroad" Then
            Return sCode.Replace("Abroad", "")
        ElseIf sCode = "CountryNameAbroad" Then
            Return sCode.Replace("Abroad", "")

        ElseIf sCode = "HouseNumberAdditionNL" Then
            Return sCode.Replace("NL", "")
        ElseIf sCode = "NameRegionNL" Then
            Return sCode.Replace("NL", "")
        ElseIf sCode = "POBoxNumberNL" Then
            Return sCode.Replace("NL", "")
        ElseIf sCode = "CountryNameNL" Then
            Return sCode.Replace("NL", "")

        ElseIf sCode = "venjbw2i_ChamberOfCommerceRegistrationNumber" Then
            Return sCode.Replace("venjbw2i_", "")
        ElseIf sCode = "venjbw2i_LegalEntityName" Then
            Return sCode.Replace("venjbw2i_", "")

        Else
            Return sCode

        End If

    End Function

    ''' <summary>
    ''' Adjusts a value before export. Only one case is handled: for the DestinationBank element,
    ''' one specific bank name is replaced by "Overig". Every other code and value pair, for any
    ''' year, comes back unchanged.
    ''' </summary>
    Public Function HaalJuisteTaxonomieWaarde(sCode As String, sWaarde As String, iJaar As Integer) As String
        ' RegioBank wordt als bestemmingsbank doorgegeven als Overig
        If sCode = "DestinationBank" And sWaarde = "RegioBank" Then Return "Overig"

        ' Anders
        Return sWaarde
    End Function

    ''' <summary>
    ''' Gives the name of the tuple (grouping element) that an element code belongs to. Dutch and
    ''' foreign address parts, bank-account fields and contact fields each map to their own group,
    ''' and any other code gives "", meaning the element is not part of a tuple.
    ''' </summary>
    Public Function HaalEnkelvoudigeTupleID(sCode As String) As String
        If sCode = "StreetNameNL" _
            Or sCode = "HouseNumberNL" _
            Or sCode = "HouseNumberAdditionNL" _
            Or sCode = "PostalCodeNL" _
            Or sCode = "PlaceOfResidenceNL" _
            Or sCode = "NameRegionNL" _
            Or sCode = "POBoxNumberNL" _
            Or sCode = "DescriptionLocationNL" _
            Or sCode = "CountryNameNL" _
            Then
            Return "LocationActualActivitiesAddressNLSpecification"
        ElseIf sCode = "StreetNameAbroad" _
            Or sCode = "HouseNumberAbroad" _
            Or sCode = "HouseNumberAdditionAbroad" _
            Or sCode = "PostalCodeAbroad" _
            Or sCode = "PlaceOfResidenceAbroad" _
            Or sCode = "NameRegionAbroad" _
            Or sCode = "POBoxNumberAbroad" _
            Or sCode = "DescriptionLocationAbroad" _
            Or sCode = "CountryNameAbroad" _
            Then
            Return "LocationActualActivitiesAddressAbroadSpecification"
        ElseIf sCode = "AccountNumberBank" _
            Or sCode = "CreditCode" _
            Or sCode = "BankName" _
            Then
            Return "BankAccountsSpecification"
        ElseIf sCode = "ContactType" _
            Or sCode = "nlcd2_FirstName" _
            Or sCode = "nlcd2_FamilyName" _
            Or sCode = "OrganisationName" _
            Or sCode = "TelephoneNumber" _
            Or sCode = "EmailAddressFull" _
            Then
            Return "ContactForDocumentPresentation"
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Returns the last day number of a month. February depends on IsLeapYear, e.g. 29 for 2016 and
    ''' 28 for 2015. A month outside 1 to 12, including 0, falls to Case Else and gives 31.
    ''' </summary>
    Public Function HaalLaatsteDagVanMaand(iMaand As Byte, iJaar As Integer) As Byte
        Dim iReturnWaarde As Byte
        Select Case iMaand
            Case 2
                If IsLeapYear(iJaar) Then
                    iReturnWaarde = 29
                Else
                    iReturnWaarde = 28
                End If
            Case 1, 3, 5, 7, 8, 10, 12
                iReturnWaarde = 31
            Case 4, 6, 9, 11
                iReturnWaarde = 30
            ' Out-of-range months are not rejected but treated like a 31-day month.
            Case Else
                iReturnWaarde = 31
        End Select
        Return iReturnWaarde
    End Function

    ''' <summary>
    ''' Reads a date from the first row of the table and reformats it. The stored text must be in
    ''' dd-MM-yyyy layout, the same layout ZetDatumUitDatePickerInDataTable writes, because year,
    ''' month and day are cut out by position.
    ''' </summary>
    Public Function HaalDatumString(dt As System.Data.DataTable, sKolomnaam As String, sFormaat As String, Optional bJaarMin1 As Boolean = False) As String
        ' Only row 0 is used, so the table must hold at least one row and the column must contain
        ' a date string of at least ten characters.
        Dim sDatum As String = dt.Rows(0).Item(sKolomnaam).ToString
        ' Positions 6-9 hold the year, 3-4 the month and 0-1 the day. For "31-12-2014" this gives
        ' year 2014, month 12 and day 31, and the text parts are converted implicitly to the
        ' Integer arguments of DateTime.
        Dim dDatum As New DateTime(sDatum.Substring(6, 4), sDatum.Substring(3, 2), sDatum.Substring(0, 2))
        ' Indien bJaarMin1=True wordt van de datum van sKolomnaam het aantal jaren met 1 verminderd
        If bJaarMin1 Then dDatum = dDatum.AddYears(-1)
        ' The format string follows VB Format rules, e.g. "yyyy-MM-dd" turns 31-12-2014 into
        ' "2014-12-31".
        Return Format(dDatum, sFormaat).ToString
    End Function

    ''' <summary>
    ''' Gregorian leap-year rule: divisible by 4 but not by 100, or divisible by 400. So 2016 and
    ''' 2000 are leap years and 1900 is not.
    ''' </summary>
    Private Function IsLeapYear(iYear As Integer) As Boolean
        Try
            ' Mod and the comparisons cannot throw for an Integer, so the Catch branch returning
            ' False is never reached by this expression.
            Return (((iYear Mod 4 = 0) And (iYear Mod 100 <> 0)) Or (iYear Mod 400 = 0))
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds the version text shown to the user from the executing assembly's major, minor and
    ''' build numbers, each padded to at least two digits. Version 1.2.3 gives "versie 01.02.03",
    ''' and a build of 123 stays "123". The revision number is left out.
    ''' </summary>
    Public Function HaalAssemblyVersie() As String
        Dim version As Version
        Dim nameObj As Reflection.AssemblyName
        ' The assembly is loaded again by its full name, which resolves to the already loaded
        ' executing assembly, and GetName gives its version.
        nameObj = System.Reflection.Assembly.Load(Reflection.Assembly.GetExecutingAssembly.FullName).GetName()
        version = nameObj.Version
        Return String.Format("versie {0}.{1}.{2}", Format(version.Major, "00"), Format(version.Minor, "00"), Format(version.Build, "00"))
    End Function

    ''' <summary>
    ''' Checks whether an SBI code exists in the list valid for the reporting year. The list is a
    ''' comma-separated string, and the match is exact after splitting on commas, so the code must
    ''' hold only digits without spaces or dots. For 2014 "4791" returns False while "47911" returns
    ''' True, because of the rewrite below.
    ''' </summary>
    Public Function CheckSbiCode(code As String, rapportageJaar As Integer) As Boolean

        'Prepare list with SBI-codes
        Dim sbiCodes As String = ""

        ' Years before 2013 use the older list, which also keeps the longer six-digit subcodes.
        ' 2013 and later use the shorter list.
        If rapportageJaar < 2013 Then

            'List contains also SBI-codes that were discontinued in 2013 and will not occur in Kredietrapportage import
            sbiCodes = "0111,011301,011302,0116,011901,011909,0121,0124,0125,0127,012801,012802,0129,013001,013002,0141,0142,0143,0145,0146,0147,0149,0150,0161,0162,0163,016401,016402,016403,0170,0210,0220,0240,0311,0312,0321,0322,0610,0620,081201,081202,0892,0893,0899,0910,0990,1011,1012,1013,1020,1031,1032,1039,104101,104102,1042,1051,1052,1061,1062,1071,1072,1073,1081,10821,10822,1083,108401,108402,108501,108502,1086,1089,1091,1092,110101,110102,1102,1103,1104,1105,1106,1107,1200,131001,131002,131003,131004,131005,131006,131009,132001,132002,132003,132004,132009,1330,1391,1392,1393,1394,1395,1396,1399,1411,1412,1413,1414,1419,1420,1431,1439,151101,151102,1512,1520,16101,16102,1621,1622,16231,16239,1624,162901,162902,1711,17121,17122,17129,17211,17212,1722,1723,1724,1729,1811,18121,18122,18123,18124,18125,18129,1813,181401,181402,182001,182002,182003,191001,191002,19201,19202,2011,2012,201301,201302,20141,201491,201499,2015,2016,2017,2020,2030,2041,2042,205101,205102,2052,2053,205901,205902,205903,2060,2110,212001,212002,221101,221102,2219,2221,2222,222301,222302,2229,2311,2312,2313,2314,2319,2320,2331,2332,2341,2342,2343,2344,2349,2351,235201,235202,23611,23612,2362,2363,2364,2365,2369,2370,2391,2399,2410,2420,2431,2432,2433,2434,2441,2442,2443,2444,2445,2446,245101,245102,2452,2453,2454,2511,2512,2521,2529,2530,2540,2550,2561,2562,2571,2572,2573,2591,2592,259301,259302,2594,2599,261101,261109,2612,2620,263001,263002,2640,2651,2652,2660,267001,267002,2680,2711,2712,2720,273101,273102,2732,2733,2740,2751,2752,2790,281101,281102,2812,2813,2814,2815,2821,2822,2823,2824,2825,2829,283001,283002,2841,2849,2891,2892,2893,2894,2895,2896,2899,2910,29201,29202,2931,293201,293202,3011,3012,3020,303001,303002,3040,309101,309102,309201,309202,3099,31011,310121,310122,3102,3103,310901,310902,3211,3212,3213,3220,3230,3240,32501,325021,325022,325029,3291,32991,32999,331102,331103,331104,331211,331212,331213,331214,331215,331216,331217,331219,331221,331222,331223,331231,331232,331233,331234,331235,331236,331237,331239,331301,331302,331303,331304,331401,331402,331403,331404,331405,331501,331502,3316,331701,331702,331703,331901,331902,332102,332103,332211,332212,332213,332214,332215,332216,332217,332219,332221,332222,332223,332231,332233,332234,332235,332236,332237,332239,332302,332303,332304,332305,332401,332402,332403,332405,332902,35111,35112,35113,3512,3513,3514,3520,3530,3600,3700,3811,3812,3821,382201,382202,383101,383102,383201,383202,3900,4110,4120,42111,42112,4212,4213,422101,422102,4222,4291,429901,429902,4311,4312,4313,432101,432102,43221,43222,432901,432902,432909,4331,4332,4333,4334,4339,4391,43991,43992,43993,439991,439992,439993,439999,45111,45112,45191,45192,45193,45194,45201,45202,45203,45204,45205,45311,45312,4532,45401,45402,4611,4612,4613,4614,4615,4616,4617,4618,4619,46211,46212,46213,46214,46215,46216,46217,46218,46219,4622,46231,46232,46241,46242,46311,46312,463201,463202,46331,46332,4634,4635,4636,4637,46381,46382,46383,46384,46389,4639,46411,46412,46421,46422,46423,46424,46425,46429,46431,46432,46433,46434,46435,46436,46441,46442,4645,46461,46462,46471,46472,46473,4648,46491,46492,46493,46494,46495,46496,46497,46498,464991,464992,464999,4651,4652,4661,4662,4663,4664,466501,466502,4666,46681,46682,46691,46692,46693,46694,46695,46696,46697,466991,466992,466999,46711,46712,46713,46721,46722,46723,46731,46732,46733,46734,46735,46736,46737,46738,46739,46741,46742,46751,46752,46761,46762,467691,467699,46771,46772,46779,46901,46902,4711,47191,47192,4721,47221,47222,4723,47241,47242,4725,4726,47291,47292,47293,47299,4730,4741,4742,47431,47432,47511,47512,47513,47521,47522,47523,47524,47525,47526,47527,47528,475301,475302,47541,47542,47543,47544,47591,47592,47593,47594,47595,475961,475969,47597,4761,476201,476202,476203,4763,47641,47642,47643,47644,4765,47711,47712,47713,47714,47715,47716,47717,47718,47721,47722,4773,47741,47742,4775,47761,47762,47763,4777,47781,47782,47783,47789,47791,47792,47793,47811,47819,4782,47891,47892,47899,4791,47991,47992,47999,4910,4920,4931,4932,49391,49392,49393,4941,4942,4950,5010,50201,50202,5030,50401,50402,50403,5110,5121,52101,52102,52109,5221,5222,5223,52241,52242,52291,52292,5310,53201,53202,55101,55102,55201,55202,5530,5590,56101,56102,56103,5621,5629,5630,581101,581102,5813,5814,5819,5821,5829,59111,59112,591201,591202,591203,591204,591301,591302,5914,592001,592002,592003,592004,592009,6010,6020,6110,6120,6130,6190,620101,620102,620201,620202,6203,620901,620909,6311,6312,6321,6329,6411,64191,64192,64193,64194,6420,64301,64302,64303,6491,64921,64922,64923,64924,6499,65111,65112,65113,6512,652001,652002,65301,65302,65303,65309,6611,6612,66191,66192,66193,6621,6622,66291,66292,66293,66299,6630,6810,68201,68202,68203,68204,6831,6832,69101,69102,69103,69104,69105,69201,69202,69203,69204,69209,70101,70102,7021,70221,70222,7111,711201,711202,711203,711204,711205,711206,711207,711208,71201,71202,71203,72111,721121,72113,72191,72192,721931,72199,7220,731101,731102,7312,7320,7410,742011,742012,74202,74203,7430,7490,7500,77111,77112,7712,7721,7722,77291,77292,77299,7731,7732,7733,7734,7735,77391,773991,773999,7740,7810,78201,78202,78203,7830,7911,7912,799001,799002,8010,8020,8030,8110,8121,812201,812202,8129,8130,8211,8219,8220,8230,8291,8292,82991,82992,82999,8411,8412,8413,8421,8422,84231,84232,8424,8425,843002,843003,843004,85201,85202,85203,85311,85312,85313,85314,85321,85322,85323,8541,8542,85511,85519,85521,85522,8553,85591,85592,85599,8560,86101,86102,861031,861032,86104,8621,862211,862212,862213,862214,862219,862221,862222,86231,862321,862322,86911,86912,86913,869191,869199,86921,86922,86923,86924,86925,869291,869299,8710,872001,872002,873011,873012,87302,879011,879012,879021,879022,88101,88102,88103,88911,88912,88991,889921,889922,889931,889932,889991,889993,889994,889999,90011,90012,90013,9002,900301,900302,90041,90042,91011,91012,91019,91021,91022,9103,91041,91042,92001,92009,93111,93112,93113,93119,93121,93122,93123,93124,93125,93126,93127,93128,93129,9313,93141,93142,93143,93144,93145,93146,93149,93151,93152,93191,93192,93193,93194,93195,93196,93199,93211,93212,93291,93299,9411,9412,9420,94911,94919,9492,94991,94992,94993,94994,94995,94996,94997,9511,9512,9521,9522,9523,952401,952402,952403,9525,9529,96011,96012,96013,96021,96022,96031,96032,9604,9609,9700,9810,9820,9900"
        Else

            'List contains only SBI-codes of 2013 and later
            sbiCodes = "0111,0113,0116,0119,0121,0124,0125,0127,0128,0129,0130,0141,0142,0143,0145,0146,0147,0149,0150,0161,0162,0163,0164,0170,0210,0220,0240,0311,0312,0321,0322,0610,0620,0812,0892,0893,0899,0910,0990,1011,1012,1013,1020,1031,1032,1039,1041,1042,1051,1052,1061,1062,1071,1072,1073,1081,10821,10822,1083,1084,1085,1086,1089,1091,1092,1101,1102,1103,1104,1105,1106,1107,1200,1310,1320,1330,1391,1392,1393,1394,1395,1396,1399,1411,1412,1413,1414,1419,1420,1431,1439,1511,1512,1520,16101,16102,1621,1622,16231,16239,1624,1629,1711,17121,17122,17129,17211,17212,1722,1723,1724,1729,1811,18121,18122,18123,18124,18125,18129,1813,1814,1820,1910,19201,19202,2011,2012,2013,20141,20149,2015,2016,2017,2020,2030,2041,2042,2051,2052,2053,2059,2060,2110,2120,2211,2219,2221,2222,2223,2229,2311,2312,2313,2314,2319,2320,2331,2332,2341,2342,2343,2344,2349,2351,2352,23611,23612,2362,2363,2364,2365,2369,2370,2391,2399,2410,2420,2431,2432,2433,2434,2441,2442,2443,2444,2445,2446,2451,2452,2453,2454,2511,2512,2521,2529,2530,2540,2550,2561,2562,2571,2572,2573,2591,2592,2593,2594,2599,2611,2612,2620,2630,2640,2651,2652,2660,2670,2680,2711,2712,2720,2731,2732,2733,2740,2751,2752,2790,2811,2812,2813,2814,2815,2821,2822,2823,2824,2825,2829,2830,2841,2849,2891,2892,2893,2894,2895,2896,2899,2910,29201,29202,2931,2932,3011,3012,3020,3030,3040,3091,3092,3099,31011,31012,3102,3103,3109,3211,3212,3213,3220,3230,3240,32501,32502,3291,32991,32999,3311,33121,33122,33123,3313,3314,3315,3316,3317,3319,3321,33221,33222,33223,3323,3324,3329,35111,35112,35113,3512,3513,3514,3520,3530,3600,3700,3811,3812,3821,3822,3831,3832,3900,4110,4120,42111,42112,4212,4213,4221,4222,4291,4299,4311,4312,4313,4321,43221,43222,4329,4331,4332,4333,4334,4339,4391,43991,43992,43993,43999,45111,45112,45191,45192,45193,45194,45201,45202,45203,45204,45205,45311,45312,4532,45401,45402,4611,4612,4613,4614,4615,4616,4617,4618,4619,46211,46212,46213,46214,46215,46216,46217,46218,46219,4622,46231,46232,46241,46242,46311,46312,4632,46331,46332,4634,4635,4636,4637,46381,46382,46383,46384,46389,4639,46411,46412,46421,46422,46423,46424,46425,46429,46431,46432,46433,46434,46435,46436,46441,46442,4645,46461,46462,46471,46472,46473,4648,46491,46492,46493,46494,46495,46496,46497,46498,46499,4651,4652,4661,4662,4663,4664,4665,4666,46681,46682,46691,46692,46693,46694,46695,46696,46697,46699,46711,46712,46713,46721,46722,46723,46731,46732,46733,46734,46735,46736,46737,46738,46739,46741,46742,46751,46752,46761,46762,46769,46771,46772,46779,46901,46902,4711,47191,47192,4721,47221,47222,4723,47241,47242,4725,4726,47291,47292,47293,47299,4730,4741,4742,47431,47432,47511,47512,47513,47521,47522,47523,47524,47525,47526,47527,47528,4753,47541,47542,47543,47544,47591,47592,47593,47594,47595,47596,47597,4761,4762,4763,47641,47642,47643,47644,4765,47711,47712,47713,47714,47715,47716,47717,47718,47721,47722,4773,47741,47742,4775,47761,47762,47763,4777,47781,47782,47783,47789,47791,47792,47793,47811,47819,4782,47891,47892,47899,4791,47991,47992,47999,4910,4920,4931,4932,49391,49392,49393,4941,4942,4950,5010,50201,50202,5030,50401,50402,50403,5110,5121,52101,52102,52109,5221,5222,5223,52241,52242,52291,52292,5310,53201,53202,55101,55102,55201,55202,5530,5590,56101,56102,56103,5621,5629,5630,5811,5813,5814,5819,5821,5829,59111,59112,5912,5913,5914,5920,6010,6020,6110,6120,6130,6190,6201,6202,6203,6209,6311,6312,6321,6329,6411,64191,64192,64193,64194,6420,64301,64302,64303,6491,64921,64922,64923,64924,6499,65111,65112,65113,6512,6520,65301,65302,65303,65309,6611,6612,66191,66192,66193,6621,6622,66291,66292,66293,66299,6630,6810,68201,68202,68203,68204,6831,6832,69101,69102,69103,69104,69105,69201,69202,69203,69204,69209,70101,70102,7021,70221,70222,7111,7112,71201,71202,71203,72111,72112,72113,72191,72192,72193,72199,7220,7311,7312,7320,7410,74201,74202,74203,7430,7490,7500,77111,77112,7712,7721,7722,77291,77292,77299,7731,7732,7733,7734,7735,77391,77399,7740,7810,78201,78202,78203,7830,7911,7912,7990,8010,8020,8030,8110,8121,8122,8129,8130,8211,8219,8220,8230,8291,8292,82991,82992,82999,8411,8412,8413,8421,8422,84231,84232,8424,8425,8430,85201,85202,85203,85311,85312,85313,85314,85321,85322,85323,8541,8542,85511,85519,85521,85522,8553,85591,85592,85599,8560,86101,86102,86103,86104,8621,86221,86222,86231,86232,86911,86912,86913,86919,86921,86922,86923,86924,86925,86929,8710,8720,87301,87302,87901,87902,88101,88102,88103,88911,88912,88991,88992,88993,88999,90011,90012,90013,9002,9003,90041,90042,91011,91012,91019,91021,91022,9103,91041,91042,92001,92009,93111,93112,93113,93119,93121,93122,93123,93124,93125,93126,93127,93128,93129,9313,93141,93142,93143,93144,93145,93146,93149,93151,93152,93191,93192,93193,93194,93195,93196,93199,93211,93212,93291,93299,9411,9412,9420,94911,94919,9492,94991,94992,94993,94994,94995,94996,94997,9511,9512,9521,9522,9523,9524,9525,9529,96011,96012,96013,96021,96022,96031,96032,9604,9609,9700,9810,9820,9900"
        End If

        'If SBI-codes change in the future some codes from 2013 may be replaced by additional (or removed) codes
        'These need to be reflected in the List for 2013 and later
        ' - Some codes are replaced by multiple more specified codes, so replace original code by these multiple new codes
        ' - Some codes are removed, due to merging or removing of codes in that area, so remove the original code from the list
        If rapportageJaar > 2013 Then
            'Code 4791 is split into more specified codes
            sbiCodes = Replace(sbiCodes, ",4791,", ",47911,47912,47913,47914,47915,47916,47918,47919,")
            'Remove code 56103
            sbiCodes = Replace(sbiCodes, ",56103,", ",")
            ' Codes 6321 en 6329 worden vervangen door 6391 en 6399
            sbiCodes = Replace(sbiCodes, ",6321,6329,", ",6391,6399,")
            ' Code 7111 is gewijzigd
            sbiCodes = Replace(sbiCodes, ",7111,", ",71111,71112,")
            ' Code 7410 wordt vervangen
            sbiCodes = Replace(sbiCodes, ",7410,", ",74101,74102,74103,")
            ' Code 8122 wordt vervangen
            sbiCodes = Replace(sbiCodes, ",8122,", ",81221,81222,81229,")
        End If

        'Check if code is in the list and return outcome
        If Array.IndexOf(sbiCodes.Split(","c), code) <> -1 Then Return True

        Return False

    End Function

    ''' <summary>
    ''' Writes the date picked in a date picker into the row selected in the list view, as text in
    ''' dd-MM-yyyy layout. The target column is found through the picker's name, so the picker must
    ''' be named with a two-character prefix followed by the exact column name. Nothing happens when
    ''' no row is selected or no date is picked.
    ''' </summary>
    Public Sub ZetDatumUitDatePickerInDataTable(myDatePicker As BRANODEX.DatePicker, lv As ListView)

        ' Haal de geselecteerde regel uit lv
        Dim dr As DataRow = PMmisc.GetSelectedDataRowFromListView(lv)
        If dr IsNot Nothing Then

            If myDatePicker.SelectedDate.HasValue Then

                ' Drops the first two characters of the control name, so a picker named
                ' "dpDatumRapport" writes to column "DatumRapport".
                Dim sColumNameDT As String = myDatePicker.Name.Substring(2)

                ' An unknown column or a write failure is swallowed, so the row simply stays
                ' unchanged.
                Try
                    dr(sColumNameDT) = Format(myDatePicker.SelectedDate, "dd-MM-yyyy")
                Catch ex As Exception
                End Try

            End If

        End If

    End Sub

    ''' <summary>
    ''' Returns a multi-line info text for one relation, found by search code when one is given and
    ''' otherwise by RelatieID. It first tries the customer query with tax numbers, staff and
    ''' registrations. If that gives no row, it falls back to a simpler query over all relations
    ''' that shows which roles the relation has. When neither query finds anything, the result is
    ''' "".
    ''' </summary>
    Public Function VulKlantenInfo(ByVal PMdbCloneConn As BRANODEX.DataBase, Optional sZoekcode As String = "", Optional iRelatieID As Long = 0) As String

        ' Customer query: Klanten is inner-joined to tblNAW, so only relations that are customers
        ' return a row. Missing values are shown as "-", and dates use SQL Server style 105
        ' (dd-mm-yyyy).
        Dim sSQL_SELECT As String = " SELECT tblNAW.RelatieID, tblNAW.ZoekCode, tblNAW.BedrijfsNaam, Klanten.KlantNr, " _
                                    & "(CASE WHEN Klanten.[KvK-nummer] Is Null OR Klanten.[KvK-nummer]='' THEN '-' " _
                                    & "ELSE " _
                                    & "(CASE WHEN LEN(Klanten.[KvK-nummer])=7 THEN '0' + Klanten.[KvK-nummer] " _
                                    & "ELSE " _
                                    & "(CASE WHEN LEN(Klanten.[KvK-nummer])=6 THEN '00' + Klanten.[KvK-nummer] " _
                                    & "ELSE " _
                                    & "(CASE WHEN LEN(Klanten.[KvK-nummer])=5 THEN '000' + Klanten.[KvK-nummer] " _
                                    & "ELSE " _
                                    & "(CASE WHEN LEN(Klanten.[KvK-nummer])=4 THEN '0000' + Klanten.[KvK-nummer] " _
                                    & "ELSE Klanten.[KvK-nummer] " _
                                    & "END) END) END) END) END) AS KvKRegnr, " _
                                    & "CASE WHEN InschrijfdatumKvK Is Null THEN '-' ELSE CONVERT(char(10), InschrijfdatumKvK, 105) END AS InschrijfdatumKvK, " _
                                    & "CASE WHEN Klanten.[IB/VPB-nummer] Is Null OR Klanten.[IB/VPB-nummer]='' THEN '-' ELSE Klanten.[IB/VPB-nummer] END AS IBVPBnr, " _
                                    & "CASE WHEN Klanten.[LB-nummer] Is Null OR Klanten.[LB-nummer]='' THEN '-' ELSE Klanten.[LB-nummer] END AS LBnr, " _
                                    & "CASE WHEN Klanten.[OB-nummer] Is Null OR Klanten.[OB-nummer]='' THEN '-' ELSE Klanten.[OB-nummer] END AS OBnr, " _
                                    & "CASE WHEN tblNAW.TelNr Is Null THEN '-' ELSE tblNAW.TelNr END AS TelNr, " _
                                    & "CASE WHEN tblNAW.FaxNr Is Null THEN '-' ELSE tblNAW.FaxNr END AS FaxNr, " _
                                    & "CASE WHEN tblNAW.[E-Mail] Is Null THEN '-' ELSE tblNAW.[E-Mail] END AS EMail, " _
                                    & "CASE WHEN tblPersoneelEigen.NaamPersoneel Is Null THEN '-' ELSE tblPersoneelEigen.NaamPersoneel END AS ClientBegeleider, " _
                                    & "CASE WHEN tblPersoneelEigen_1.NaamPersoneel Is Null THEN '-' ELSE tblPersoneelEigen_1.NaamPersoneel END AS Accountant, " _
                                    & "CASE WHEN tblPersoneelEigen_2.NaamPersoneel Is Null THEN '-' ELSE tblPersoneelEigen_2.NaamPersoneel END AS Declarant, " _
                                    & "CASE WHEN tblPersoneelEigen_3.NaamPersoneel Is Null THEN '-' ELSE tblPersoneelEigen_3.NaamPersoneel END AS FiscaalAdviseur, " _
                                    & "CASE WHEN tblRechtsvormen.Rechtsvorm Is Null THEN '-' ELSE tblRechtsvormen.Rechtsvorm END AS Rechtsvorm, " _
                                    & "CASE WHEN Klanten.DatumOpgericht Is Null THEN '-' ELSE CONVERT(char(10), Klanten.DatumOpgericht, 105) END AS DatumOpgericht, " _
                                    & "CASE WHEN tblEntiteiten.Entiteit Is Null THEN '-' ELSE tblEntiteiten.Entiteit END AS Entiteit, " _
                                    & "ISNULL(NULLIF((SELECT tblNAW_1.BedrijfsNaam " _
                                    & "FROM (tblKlantenRelaties " _
                                    & "INNER JOIN tblKVK ON tblKlantenRelaties.Relatie = tblKVK.RelatieID) " _
                                    & "INNER JOIN tblNAW AS tblNAW_1 ON tblKlantenRelaties.Relatie = tblNAW_1.RelatieID " _
                                    & " WHERE tblKlantenRelaties.RelatieID = tblNAW.RelatieID ),'-'),'-') as KvK, " _
                                    & "ISNULL(NULLIF((SELECT tblNAW_1.BedrijfsNaam " _
                                    & "FROM (tblKlantenRelaties " _
                                    & "INNER JOIN tblInspectie ON tblKlantenRelaties.Relatie = tblInspectie.RelatieID) " _
                                    & "INNER JOIN tblNAW AS tblNAW_1 ON tblKlantenRelaties.Relatie = tblNAW_1.RelatieID " _
                                    & " WHERE tblKlantenRelaties.RelatieID = tblNAW.RelatieID ),'-'),'-') as Inspectie, " _
                                    & "ISNULL(NULLIF((SELECT tblNAW_1.BedrijfsNaam " _
                                    & "FROM (tblKlantenRelaties " _
                                    & "INNER JOIN tblBedrijfsverenigingen ON tblKlantenRelaties.Relatie = tblBedrijfsverenigingen.RelatieID) " _
                                    & "INNER JOIN tblNAW AS tblNAW_1 ON tblKlantenRelaties.Relatie = tblNAW_1.RelatieID " _
                                    & " WHERE tblKlantenRelaties.RelatieID = tblNAW.RelatieID ),'-'),'-') as UWV, " _
                                    & "CASE WHEN Klanten.Bedrijfsverenigingnummer Is Null THEN '-' ELSE Klanten.Bedrijfsverenigingnummer END AS UWVnr, " _
                                    & "CASE WHEN VestAdres Is Null OR VestAdres='' THEN '-' ELSE VestAdres END AS VestAdres, " _
                                    & "VestPC, " _
                                    & "VestPlaats, " _
                                    & "CASE WHEN PostAdres Is Null OR PostAdres='' THEN '-' ELSE PostAdres END AS PostAdres, " _
                                    & "PostPC, " _
                                    & "PostPlaats " _
                                    & "FROM ((((((Klanten INNER JOIN tblNAW ON Klanten.RelatieID = tblNAW.RelatieID) " _
                                    & "LEFT JOIN tblPersoneelEigen ON Klanten.[Client begeleider] = tblPersoneelEigen.PersoonID) " _
                                    & "LEFT JOIN tblPersoneelEigen AS tblPersoneelEigen_1 ON Klanten.Accountant = tblPersoneelEigen_1.PersoonID) " _
                                    & "LEFT JOIN tblPersoneelEigen AS tblPersoneelEigen_3 ON Klanten.[Fiscaal adviseur] = tblPersoneelEigen_3.PersoonID) " _
                                    & "LEFT JOIN tblPersoneelEigen AS tblPersoneelEigen_2 ON Klanten.Declarant = tblPersoneelEigen_2.PersoonID) " _
                                    & "LEFT JOIN tblRechtsvormen ON Klanten.Rechtsvorm = tblRechtsvormen.RechtsvormID) " _
                                    & "LEFT JOIN tblEntiteiten ON tblNAW.Entiteit = tblEntiteiten.ID " _
                                    & "LEFT OUTER JOIN (SELECT tblRelatieAdressen.RelatieID, " _
                                    & "ISNULL(NULLIF(tblAdressen.Straat,''),'') + ISNULL(NULLIF(tblAdressen.Huisnummer,''),'') + ISNULL(NULLIF(tblAdressen.Huisnummertoevoeging,''),'') AS VestAdres, " _
                                    & "tblAdressen.Postcode AS VestPC, tblAdressen.Plaats AS VestPlaats " _
                                    & "FROM Klanten INNER JOIN (tblRelatieAdressen INNER JOIN tblAdressen ON tblRelatieAdressen.AdresID = tblAdressen.ID) ON Klanten.RelatieID = tblRelatieAdressen.RelatieID " _
                                    & "WHERE AdresTypeID=1) AS VestAdresRelaties ON VestAdresRelaties.RelatieID = tblNAW.RelatieID " _
                                    & "LEFT OUTER JOIN (SELECT tblRelatieAdressen.RelatieID, " _
                                    & "ISNULL(NULLIF(tblAdressen.Straat,''),'') + ISNULL(NULLIF(tblAdressen.Huisnummer,''),'') + ISNULL(NULLIF(tblAdressen.Huisnummertoevoeging,''),'') AS PostAdres, " _
                                    & "tblAdressen.Postcode AS PostPC, tblAdressen.Plaats AS PostPlaats " _
                                    & "FROM Klanten INNER JOIN (tblRelatieAdressen INNER JOIN tblAdressen ON tblRelatieAdressen.AdresID = tblAdressen.ID) ON Klanten.RelatieID = tblRelatieAdressen.RelatieID " _
                                    & "WHERE AdresTypeID=2) AS PostAdresRelaties ON PostAdresRelaties.RelatieID = tblNAW.RelatieID"

        ' A non-empty search code takes priority, and quotes in it are doubled for the SQL
        ' literal. Without a search code the RelatieID is used, so calling with both defaults
        ' searches for RelatieID 0.
        If sZoekcode <> "" Then
            sSQL_SELECT &= " WHERE tblNAW.Zoekcode='" & Replace(sZoekcode, "'", "''") & "'"
        Else
            sSQL_SELECT &= " WHERE tblNAW.RelatieID=" & iRelatieID
        End If

        ' 3. Haal de informatie op wat op mijn formulier moet komen
        ' ---------------------------------------------------------
        Dim drKlant As OdbcDataReader = PMdbCloneConn.GetReader(sSQL_SELECT)

        ' 4. Vul het info-tekstvak
        ' ------------------------
        Dim sResult As String = ""
        ' Each row overwrites sResult, so if the query returns several rows only the last one is
        ' kept.
        While drKlant.Read

            ' The text starts with the company name followed by "@" and a line break, ahead of the
            ' labelled fields. Postal codes are upper-cased.
            sResult = drKlant.Item("BedrijfsNaam").ToString & "@" & Environment.NewLine _
                    & "Zoekcode: " & drKlant.Item("Zoekcode").ToString & Environment.NewLine _
                    & "Klantnr: " & drKlant.Item("KlantNr").ToString & Environment.NewLine _
                    & "Volledige bedrijfsnaam: " & drKlant.Item("BedrijfsNaam").ToString & Environment.NewLine _
                    & Environment.NewLine _
                    & "Tel: " & drKlant.Item("TelNr").ToString & Environment.NewLine _
                    & "Fax: " & drKlant.Item("FaxNr").ToString & Environment.NewLine _
                    & "Email: " & drKlant.Item("EMail").ToString & Environment.NewLine _
                    & Environment.NewLine _
                    & "Vestigingsadres:" & Environment.NewLine _
                    & drKlant.Item("VestAdres").ToString & Environment.NewLine _
                    & drKlant.Item("VestPC").ToString.ToUpper & " " & drKlant.Item("VestPlaats").ToString & Environment.NewLine _
                    & Environment.NewLine _
                    & "Postadres:" & Environment.NewLine _
                    & drKlant.Item("PostAdres").ToString & Environment.NewLine _
                    & drKlant.Item("PostPC").ToString.ToUpper & " " & drKlant.Item("PostPlaats").ToString & Environment.NewLine _
                    & Environment.NewLine _
                    & "Datum opgericht: " & drKlant.Item("DatumOpgericht").ToString & Environment.NewLine _
                    & "Rechtsvorm: " & drKlant.Item("Rechtsvorm").ToString & Environment.NewLine _
                    & "Entiteit: " & drKlant.Item("Entiteit").ToString & Environment.NewLine _
                    & Environment.NewLine _
                    & "Clientbegeleider: " & drKlant.Item("ClientBegeleider").ToString & Environment.NewLine _
                    & "Accountant: " & drKlant.Item("Accountant").ToString & Environment.NewLine _
                    & "Declarant: " & drKlant.Item("Declarant").ToString & Environment.NewLine _
                    & "Fiscaal adviseur: " & drKlant.Item("FiscaalAdviseur").ToString & Environment.NewLine _
                    & Environment.NewLine _
                    & "KvK: " & drKlant.Item("KvK").ToString & Environment.NewLine _
                    & "KvK-nr klant: " & drKlant.Item("KvKRegnr").ToString & Environment.NewLine _
                    & "Inschrijfdatum KvK: " & drKlant.Item("InschrijfdatumKvK").ToString & Environment.NewLine _
                    & Environment.NewLine _
                    & "Inspectie: " & drKlant.Item("Inspectie").ToString & Environment.NewLine _
                    & "IB/VPB-nr: " & drKlant.Item("IBVPBnr").ToString & Environment.NewLine _
                    & "LB-nr: " & drKlant.Item("LBnr").ToString & Environment.NewLine _
                    & "OB-nr: " & drKlant.Item("OBnr").ToString & Environment.NewLine _
                    & Environment.NewLine _
                    & "UWV: " & drKlant.Item("UWV").ToString & Environment.NewLine _
                    & "Bedrijfsverenigingsnummer klant: " & drKlant.Item("UWVnr").ToString

        End While
        ' The reader is closed before the fallback query reuses the same variable.
        drKlant.Close()

        ' No customer row was found, so the relation is looked up in tblNAW alone. This covers
        ' relations that are not customers, such as advisers or suppliers.
        If sResult = "" Then

            '2. Maak alvast de SQL voor het SELECTeren
            '-----------------------------------------
            sSQL_SELECT = " SELECT tblNAW.RelatieID, tblNAW.ZoekCode, tblNAW.BedrijfsNaam, " _
                            & "CASE WHEN tblNAW.TelNr Is Null THEN '-' ELSE tblNAW.TelNr END AS TelNr, " _
                            & "CASE WHEN tblNAW.FaxNr Is Null THEN '-' ELSE tblNAW.FaxNr END AS FaxNr, " _
                            & "CASE WHEN tblNAW.[E-Mail] Is Null THEN '-' ELSE tblNAW.[E-Mail] END AS EMail, " _
                            & "CASE WHEN Adviseurs.RelatieID is not null THEN 'Ja' ELSE 'Nee' END AS AdviseurJN, " _
                            & "CASE WHEN Leveranciers.RelatieID is not null THEN 'Ja' ELSE 'Nee' END AS LeverancierJN, " _
                            & "CASE WHEN tblKvK.RelatieID is not null THEN 'Ja' ELSE 'Nee' END AS KvKJN, " _
                            & "CASE WHEN tblInspectie.RelatieID is not null THEN 'Ja' ELSE 'Nee' END AS InspectieJN, " _
                            & "CASE WHEN tblBedrijfsverenigingen.RelatieID is not null THEN 'Ja' ELSE 'Nee' END AS UWVJN, " _
                            & "CASE WHEN Adviseurs.RelatieID is NULL AND Leveranciers.RelatieID is NULL AND tblKvK.RelatieID is NULL AND tblInspectie.RelatieID is NULL AND tblBedrijfsverenigingen.RelatieID is NULL THEN 'Ja' ELSE 'Nee' END AS OverigJN, " _
                            & "CASE WHEN VestAdresX Is Null OR VestAdresX='' THEN '-' ELSE VestAdresX END AS VestAdres, " _
                            & "VestPC, " _
                            & "VestPlaats, " _
                            & "CASE WHEN PostAdresX Is Null OR PostAdresX='' THEN '-' ELSE PostAdresX END AS PostAdres, " _
                            & "PostPC, " _
                            & "PostPlaats " _
                            & "FROM tblNAW " _
                            & "left outer join Adviseurs on Adviseurs.RelatieID = tblNAW.RelatieID " _
                            & "left outer join Leveranciers on Leveranciers.RelatieID = tblNAW.RelatieID " _
                            & "left outer join tblKvK on tblKvK.RelatieID = tblNAW.RelatieID " _
                            & "left outer join tblInspectie on tblInspectie.RelatieID = tblNAW.RelatieID " _
                            & "left outer join tblBedrijfsverenigingen on tblBedrijfsverenigingen.RelatieID = tblNAW.RelatieID " _
                            & "LEFT OUTER JOIN (SELECT tblRelatieAdressen.RelatieID, " _
                            & "ISNULL(NULLIF(tblAdressen.Straat,''),'') + ISNULL(NULLIF(tblAdressen.Huisnummer,''),'') + ISNULL(NULLIF(tblAdressen.Huisnummertoevoeging,''),'') AS VestAdresX, " _
                            & "tblAdressen.Postcode AS VestPC, tblAdressen.Plaats AS VestPlaats " _
                            & "FROM tblNAW INNER JOIN (tblRelatieAdressen INNER JOIN tblAdressen ON tblRelatieAdressen.AdresID = tblAdressen.ID) ON tblNAW.RelatieID = tblRelatieAdressen.RelatieID " _
                            & "WHERE AdresTypeID=1) AS VestAdresRelaties ON VestAdresRelaties.RelatieID = tblNAW.RelatieID " _
                            & "LEFT OUTER JOIN (SELECT tblRelatieAdressen.RelatieID, " _
                            & "ISNULL(NULLIF(tblAdressen.Straat,''),'') + ISNULL(NULLIF(tblAdressen.Huisnummer,''),'') + ISNULL(NULLIF(tblAdressen.Huisnummertoevoeging,''),'') AS PostAdresX, " _
                            & "tblAdressen.Postcode AS PostPC, tblAdressen.Plaats AS PostPlaats " _
                            & "FROM tblNAW INNER JOIN (tblRelatieAdressen INNER JOIN tblAdressen ON tblRelatieAdressen.AdresID = tblAdressen.ID) ON tblNAW.RelatieID = tblRelatieAdressen.RelatieID " _
                            & "WHERE AdresTypeID=2) AS PostAdresRelaties ON PostAdresRelaties.RelatieID = tblNAW.RelatieID"

            ' The same search rule as the first query: search code first, otherwise RelatieID.
            If sZoekcode <> "" Then
                sSQL_SELECT &= " WHERE tblNAW.Zoekcode='" & Replace(sZoekcode, "'", "''") & "'"
            Else
                sSQL_SELECT &= " WHERE tblNAW.RelatieID=" & iRelatieID
            End If

            ' 3. Haal de informatie op wat op mijn formulier moet komen
            ' ---------------------------------------------------------
            drKlant = PMdbCloneConn.GetReader(sSQL_SELECT)

            ' 4. Vul het info-tekstvak
            ' ------------------------
            sResult = ""
            While drKlant.Read

                ' The fallback text keeps the same "name@" opening line, then lists the role
                ' flags, contact data and both addresses.
                sResult = drKlant.Item("BedrijfsNaam").ToString & "@" & Environment.NewLine _
                            & "Zoekcode: " & drKlant.Item("Zoekcode").ToString & Environment.NewLine _
                            & "Volledige naam: " & drKlant.Item("BedrijfsNaam").ToString & Environment.NewLine _
                            & Environment.NewLine _
                            & "= Adviseur: " & drKlant.Item("AdviseurJN").ToString & Environment.NewLine _
                            & "= Leverancier: " & drKlant.Item("LeverancierJN").ToString & Environment.NewLine _
                            & "= KvK: " & drKlant.Item("KvKJN").ToString & Environment.NewLine _
                            & "= Inspectie: " & drKlant.Item("InspectieJN").ToString & Environment.NewLine _
                            & "= UWV: " & drKlant.Item("UWVJN").ToString & Environment.NewLine _
                            & "= Overige: " & drKlant.Item("OverigJN").ToString & Environment.NewLine _
                            & Environment.NewLine _
                            & "Tel: " & drKlant.Item("TelNr").ToString & Environment.NewLine _
                            & "Fax: " & drKlant.Item("FaxNr").ToString & Environment.NewLine _
                            & "Email: " & drKlant.Item("EMail").ToString & Environment.NewLine _
                            & Environment.NewLine _
                            & "Vestigingsadres:" & Environment.NewLine _
                            & drKlant.Item("VestAdres").ToString & Environment.NewLine _
                            & drKlant.Item("VestPC").ToString.ToUpper & " " & drKlant.Item("VestPlaats").ToString & Environment.NewLine _
                            & Environment.NewLine _
                            & "Postadres:" & Environment.NewLine _
                            & drKlant.Item("PostAdres").ToString & Environment.NewLine _
                            & drKlant.Item("PostPC").ToString.ToUpper & " " & drKlant.Item("PostPlaats").ToString

            End While
            drKlant.Close()

        End If

        ' "" means the relation was found by neither query.
        Return sResult

    End Function

    ''' <summary>
    ''' Opens the credit-report window that belongs to the given name, e.g. "frmKrediet2014" opens
    ''' CreditReportWindow2. An empty or unknown name opens nothing. The window is shown without
    ''' blocking, so this method returns straight away.
    ''' </summary>
    Public Sub EventueelOpstartenAnderJaar(sOpstartenAndereKredietrapportage As String)

        'For years with more than one version programs will be stated by name to prevent wrong version is opened
        If Not sOpstartenAndereKredietrapportage = "" Then

            If sOpstartenAndereKredietrapportage = "frmKrediet2009" Then
                Dim fNieuwFormulier As New BalanceSheetNotesWindow4
                fNieuwFormulier.Show()

            ElseIf sOpstartenAndereKredietrapportage = "frmKrediet2010" Then
                Dim fNieuwFormulier As New AnnualReportWindow
                fNieuwFormulier.Show()

            ElseIf sOpstartenAndereKredietrapportage = "frmKrediet2011" Then
                Dim fNieuwFormulier As New CreditReportWindow4
                fNieuwFormulier.Show()

            ElseIf sOpstartenAndereKredietrapportage = "frmKrediet2012" Then
                Dim fNieuwFormulier As New BalanceSheetNotesWindow3
                fNieuwFormulier.Show()

            ElseIf sOpstartenAndereKredietrapportage = "frmKrediet2013" Then
                Dim fNieuwFormulier As New CreditReportWindow3
                fNieuwFormulier.Show()

            ElseIf sOpstartenAndereKredietrapportage = "frmKrediet2014" Then
                Dim fNieuwFormulier As New CreditReportWindow2
                fNieuwFormulier.Show()

            ElseIf sOpstartenAndereKredietrapportage = "frmKrediet2015" Then
                Dim fNieuwFormulier As New BalanceSheetNotesWindow2
                fNieuwFormulier.Show()

            ElseIf sOpstartenAndereKredietrapportage = "frmKrediet2016" Then
                Dim fNieuwFormulier As New CreditReportWindow
                fNieuwFormulier.Show()

            ElseIf sOpstartenAndereKredietrapportage = "frmKrediet2017" Then
                Dim fNieuwFormulier As New BalanceSheetNotesWindow
                fNieuwFormulier.Show()

            End If

        End If

    End Sub

    ''' <summary>
    ''' Starts the external program named in bestandsnaamSBRManager from the folder of this
    ''' assembly, optionally passing a registration number and a message type. If the file is not
    ''' there, it only shows a message and returns.
    ''' </summary>
    Public Sub OpstartenSBRManager(kvknummer As String, berichtsoort As String, bestandsnaamSBRManager As String)

        ' Bepaal het pad naar dit programma
        Dim sPad As String = System.IO.Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly.Location)

        ' Bepaal de bestandsnaam van het programma dat moet worden opgestart
        Dim sBestandsnaam As String = sPad & "\" & bestandsnaamSBRManager

        ' Controleer of het bestand bestaat
        If Not System.IO.File.Exists(sBestandsnaam) Then

            ' The message names the missing file and the folder that was searched.
            PMmisc.Information("Het programma " & bestandsnaamSBRManager & " kan niet worden gevonden in de map '" & sPad & "'." & Environment.NewLine & Environment.NewLine _
                & "U kunt het programma installeren via BRANODEX-UpdateManager.", Nothing)

            Exit Sub

        End If

        Dim psi As New System.Diagnostics.ProcessStartInfo

        With psi

            .FileName = sBestandsnaam

        End With

        Dim myProcess As New System.Diagnostics.Process()
        myProcess.StartInfo = psi

        Dim sCommandline As String = ""
        If kvknummer <> "" Then

            ' Options are appended with a leading space each. Registration number "12345678" and
            ' message type "abc_kred" give " -k 12345678 -b abc_kred". An empty value leaves its
            ' option out completely.
            sCommandline &= " -k " & kvknummer

        End If

        If berichtsoort <> "" Then

            sCommandline &= " -b " & berichtsoort

        End If

        ' Arguments are set only when at least one option was added, so with two empty values the
        ' program starts without any arguments.
        If sCommandline <> "" Then

            myProcess.StartInfo.Arguments = sCommandline

        End If

        ' The wait cursor covers only the launch. Process.Start returns once the process has
        ' started, not when it ends, and the override is then cleared.
        Mouse.OverrideCursor = Cursors.Wait

        myProcess.Start()

        Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' Maps free text for a legal form to one of the fixed combo entries. Case and dots are
    ''' ignored, so "B.V." and "bv" both give "Besloten vennootschap". Any text that is not
    ''' recognised, including "", also gives "Besloten vennootschap".
    ''' </summary>
    Public Function HaalRechtsvormUitStringVoorComboLegalForm(sRechtsvorm As String) As String

        ' 1. Verwijder de punten uit de variabele
        '----------------------------------------
        sRechtsvorm = sRechtsvorm.ToLower
        ' Dots are removed after lower-casing, so "C.V." becomes "cv" and "V.O.F." becomes "vof".
        ' Spaces are kept, so the full names must match word for word.
        sRechtsvorm = sRechtsvorm.Replace(".", "")

        'Export variable
        If sRechtsvorm = "besloten vennootschap" Or sRechtsvorm = "bv" Then
            Return "Besloten vennootschap"

        ElseIf sRechtsvorm = "naamloze vennootschap" Or sRechtsvorm = "nv" Then
            Return "Naamloze vennootschap"

        ElseIf sRechtsvorm = "vennootschap onder firma" Or sRechtsvorm = "vof" Then
            Return "Vennootschap onder firma"

        ElseIf sRechtsvorm = "commanditaire vennootschap" Or sRechtsvorm = "cv" Or sRechtsvorm = "cvr" Then
            Return "Commanditaire vennootschap"

        ElseIf sRechtsvorm = "eenmanszaak" Then
            Return "Eenmanszaak"

        ElseIf sRechtsvorm = "maatschap" Or sRechtsvorm = "mts" Then
            Return "Maatschap"

        Else
            Return "Besloten vennootschap"

        End If

    End Function

    ''' <summary>
    ''' Sets which main-menu items are enabled and what their header, tooltip and delete icon are,
    ''' based on whether a report is active (actieveRapportage other than 0), whether it was already
    ''' sent, and which period the import uses. Save, period and import are enabled only for an
    ''' active report that has not been sent.
    ''' </summary>
    Public Sub SetHoofdmenuItems(mnuOpslaan As MenuItem, mnuRapportageVerwijderen As MenuItem, mnuRapportageTordeLix As MenuItem, mnuTordeLixPeriode As MenuItem, actieveRapportage As Integer, verzonden As Boolean, vorigePeriode As Boolean)
        ' Menu-item Importeren
        Dim sMenuItemRapportageTordeLix As String = "Importeren financiële gegevens"
        ' The import header ends with the previous or the current period, depending on
        ' vorigePeriode.
        If vorigePeriode Then
            sMenuItemRapportageTordeLix &= " vorige periode"
        Else
            sMenuItemRapportageTordeLix &= " huidige periode"
        End If
        ' Verwijder Rapportage
        Dim sMenuItemRapportageVerwijderen As String = "Verwijder de huidige rapportage"
        Dim sMenuItemRapportageVerwijderenToolTip As String = "Verwijder de huidige rapportage uit BRANODEX-Record"
        Dim sIconRapportageVerwijderen As String = "pack://application:,,,/BRANODEX.Images;component/Dark\Delete16.png"
        Dim dOpacityVerwijderen As Double = 1.0
        ' For a report that was already sent, the delete item becomes "mark as not sent", with a
        ' different icon drawn slightly transparent (opacity 0.9 instead of 1.0).
        If verzonden Then
            sMenuItemRapportageVerwijderen = "Markeer de huidige rapportage als niet verzonden"
            sIconRapportageVerwijderen = "pack://application:,,,/BRANODEX.Images;component/Dark\Incomplete16.png"
            dOpacityVerwijderen = 0.9
        End If

        ' Verwijderen standaard aanzetten
        mnuRapportageVerwijderen.IsEnabled = True
        mnuRapportageVerwijderen.ToolTip = sMenuItemRapportageVerwijderenToolTip

        ' Indien reeds verzonden of er is geen actieve rapportage, dan delen uitzetten
        If verzonden Or actieveRapportage = 0 Then
            mnuOpslaan.IsEnabled = False
            mnuOpslaan.ToolTip = Nothing

            mnuTordeLixPeriode.IsEnabled = False
            mnuTordeLixPeriode.ToolTip = Nothing

            ' TordeLix uitzetten
            mnuRapportageTordeLix.IsEnabled = False

            ' Indien er geen rapportage actief is, dan helemaal geen verwijderen aanbieden
            If actieveRapportage = 0 Then
                mnuRapportageVerwijderen.IsEnabled = False
            End If
            mnuRapportageVerwijderen.ToolTip = Nothing
        Else
            mnuOpslaan.IsEnabled = True
            mnuOpslaan.ToolTip = "Sla de huidige rapportage op in BRANODEX-Record"

            mnuTordeLixPeriode.IsEnabled = True
            mnuTordeLixPeriode.ToolTip = "Wijzig de periodegegevens van TordeLix ten behoeve van de import van financiële gegevens"

            mnuRapportageTordeLix.IsEnabled = True
        End If

        ' Menu-items zelf benoemen
        mnuRapportageVerwijderen.Header = sMenuItemRapportageVerwijderen
        mnuRapportageTordeLix.Header = sMenuItemRapportageTordeLix
        ' Afbeeldingen bijbehorend bij het menu-item
        Try
            Dim img As ImageSource = New BitmapImage(New Uri(sIconRapportageVerwijderen, UriKind.RelativeOrAbsolute))
            Dim myImage As Image = mnuRapportageVerwijderen.Icon
            myImage.Source = img
            myImage.Opacity = dOpacityVerwijderen
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Opent de handleiding van de kredietrapportage
    ''' </summary>
    Public Sub OpenHelp()

        ' The manual is opened through the helper object from a fixed location.
        PMmisc.PM_ShowHelp("https://help.example/handleidingen/sbr_kredietrapportage.pdf")

    End Sub

    ''' <summary>
    ''' Turns a bank name into the message-type name the external program expects, so it can be
    ''' prefilled. One fixed bank name is first swapped for another, then " Bank" and any remaining
    ''' spaces are removed and "_kred" is added. "Example Bank" gives "Example_kred", and "" stays
    ''' "".
    ''' </summary>
    Public Function HaalBerichtsoortSBRManager(sBank As String) As String

        'Function returns name of sBank adjusted to name used in the naming of the SBR-schema in order to prefil berichttype when opening SBR-Manager

        If sBank = "" Then

            Return ""

        Else

            'Adjust RegioBank to Volksbank
            sBank = sBank.Replace("RegioBank", "Volksbank")

            'Remove " Bank"
            sBank = sBank.Replace(" Bank", "")

            'Remove space if applicable (e.g. ING Bank)
            sBank = sBank.Replace(" ", "")

            'Add "_kred"
            Return sBank & "_kred"
        End If

    End Function

    ''' <summary>
    ''' Wraps one command-line argument in double quotes. A double quote inside it, and the backslashes
    ''' before such a quote or at the end, are escaped, so the started program reads the text as one
    ''' argument, e.g. a company name with a quote in the client data.
    ''' </summary>
    Public Shared Function ArgumentMetAanhalingstekens(sTekst As String) As String
        ' Trace: a"b becomes "a\"b"; a quote after one backslash, x\"y, becomes "x\\\"y"; a
        ' trailing backslash, c:\dir\, becomes "c:\dir\\"; Nothing becomes "". The inner replace
        ' handles quotes and the backslashes before them, and the outer replace doubles only
        ' trailing backslashes.
        Return """" & Regex.Replace(Regex.Replace(If(sTekst, ""), "(\\*)""", "$1$1\"""), "(\\+)$", "$1$1") & """"
    End Function

    ''' <summary>
    ''' Returns the same four fixed bank names for every year. If a combo is filled from this list,
    ''' indexes 0 to 3 from HaalIndexVoorComboDestinationBank select these entries in this order.
    ''' </summary>
    Public Shared Function GetDestinationBankItems(iJaar As Integer) As List(Of String)
        Return New List(Of String) From {"ABN AMRO Bank", "ING Bank", "Rabobank", "RegioBank"}
    End Function

    ''' <summary>
    ''' Picks a destination-bank combo index from an account number by searching for four-letter
    ''' bank identifiers anywhere in it. The checks run in order, the first match wins, and the
    ''' search is case-sensitive. For example "NL00RABO0123456789" gives 2. An empty or unmatched
    ''' number gives -1, meaning no selection.
    ''' </summary>
    Public Function HaalIndexVoorComboDestinationBank(sBankrekeningnummer As String, iJaar As Integer) As Integer

        'Function returns index of combobox based on sBankrekeningnummer (bankaccountNumberBank)

        If sBankrekeningnummer = "" Then

            Return -1

        ElseIf sBankrekeningnummer.Contains("ABNA") _
            Or sBankrekeningnummer.Contains("FTSB") Then

            Return 0

        ElseIf sBankrekeningnummer.Contains("INGB") Then

            Return 1

        ElseIf sBankrekeningnummer.Contains("RABO") Then

            Return 2

        ElseIf sBankrekeningnummer.Contains("RBRB") Then

            Return 3

        Else

            Return -1

        End If

    End Function

    ''' <summary>
    ''' Builds the query for the report list of one year and one message type, sorted by search
    ''' code. sWHERE_Verzonden is appended as raw SQL directly after the WHERE conditions, so the
    ''' caller must pass "" or a fragment that starts with " AND ...".
    ''' </summary>
    Public Function HaalSqlVullenKlantenLijst(iRapportageJaar As Integer, sBerichtsoort As String, sWHERE_Verzonden As String) As String

        ' 2. Maak de SQL-SELECT DML-statement
        ' -----------------------------------
        Dim sSelect As String = " SELECT tblXbrlRapportage.RapportID, tblXbrlRapportage.RelatieID, tblXbrlRapportage.Verzonden, tblNAW.ZoekCode, tblNAW.BedrijfsNaam, VestAdresRelaties.VestPlaats, Klanten.KlantNr, tblXbrlRapportage.Jaar, tblXbrlRapportage.BerichtSoort"

        ' 3. Maak de SQL- FROM-deel van de query samen
        ' --------------------------------------------
        Dim sFrom As String = " FROM ((tblXbrlRapportage INNER JOIN tblNAW ON tblXbrlRapportage.RelatieID = tblNAW.RelatieID) INNER JOIN Klanten ON tblNAW.RelatieID = Klanten.RelatieID) LEFT OUTER JOIN (SELECT tblRelatieAdressen.RelatieID, tblAdressen.Plaats AS VestPlaats FROM tblNAW INNER JOIN tblRelatieAdressen INNER JOIN tblAdressen ON tblRelatieAdressen.AdresID = tblAdressen.ID ON tblNAW.RelatieID = tblRelatieAdressen.RelatieID WHERE AdresTypeID=1) AS VestAdresRelaties ON VestAdresRelaties.RelatieID = tblNAW.RelatieID"

        ' 4. Maak de SQL-WHERE-deel van de query samen
        ' --------------------------------------------
        Dim sWhere As String = " WHERE (Jaar=" & iRapportageJaar & ") AND (BerichtSoort='" & Replace(sBerichtsoort, "'", "''") & "')" & sWHERE_Verzonden

        ' 5. Maak de SQL-GROUP BY-deel van de query samen
        ' -----------------------------------------------
        Dim sGroupBy As String = " GROUP BY tblXbrlRapportage.RapportID, tblXbrlRapportage.RelatieID, tblXbrlRapportage.Verzonden, tblNAW.ZoekCode, tblNAW.BedrijfsNaam, VestAdresRelaties.VestPlaats, Klanten.KlantNr, tblXbrlRapportage.Jaar, tblXbrlRapportage.BerichtSoort"

        ' 6. Maak de SQL-ORDER BY-Deel van de query samen
        ' -----------------------------------------------
        Dim sOrderBy As String = " ORDER BY ZoekCode"

        Return sSelect & sFrom & sWhere & sGroupBy & sOrderBy

    End Function

    ''' <summary>
    ''' Builds the query for the new-client popup: customers with Vervallen = 0 that have no report
    ''' yet for this year and message type, sorted by search code. The RIGHT JOIN keeps customers
    ''' that have no tblNAW row, with empty search code and name.
    ''' </summary>
    Public Function HaalSqlVulPopupNieuwKlantCombo(iRapportageJaar As Integer, sBerichtsoort As String) As String

        Return " SELECT Klanten.RelatieID, tblNAW.Zoekcode, tblNAW.BedrijfsNaam FROM tblNAW RIGHT JOIN Klanten ON tblNAW.RelatieID = Klanten.RelatieID WHERE (Vervallen=0) AND ((( Klanten.RelatieID) Not In (SELECT RelatieID FROM tblXbrlRapportage WHERE (Jaar=" _
                             & iRapportageJaar & ") AND (BerichtSoort='" & Replace(sBerichtsoort, "'", "''") & "')))) ORDER BY tblNAW.ZoekCode"

    End Function

    ''' <summary>
    ''' Lists each year present in bb_balance for one company once, newest first.
    ''' </summary>
    Public Function HaalSqlVulComboosTordeLixJaren(iRelatieID As Integer) As String

        Return " SELECT Year FROM bb_balance WHERE CompanyID=" & iRelatieID & " GROUP BY Year ORDER BY Year DESC"

    End Function

    ''' <summary>
    ''' Lists each period of one company and year in bb_balance once, highest first.
    ''' </summary>
    Public Function HaalSqlVulComboTordeLixPeriode(iRelatieID As Integer, iJaar As Integer) As String

        Return " SELECT Period FROM bb_balance WHERE Year=" & iJaar & " AND CompanyID=" & iRelatieID & " GROUP BY Period ORDER BY Period DESC"

    End Function

    ''' <summary>
    ''' Kan gebruikt worden om de (gevraagde) contactpersoon van een klant in Kredietrapportage te bepalen
    ''' </summary>
    ''' <param name="iRelatieID">ID van de aanvragende klant</param>
    ''' <param name="iFunctieID">FunctieID waarmee de contactpersoon wordt geïdentificeerd</param>
    ''' <param name="iFunctieID2">Indien de klant zowel eigenaar van een onderneming als bestuurder is, dan is er ook een tweede FunctieID, evenals de betreffende tweede natuurlijk persoon</param>
    ''' <returns>SQL-statement om onderstaande gegevens van alle gevraagde contactpersonen op te halen</returns>
    ''' <remarks>
    ''' Het veld Voorvoegsels is van sleutelbelang vanwege aanhef en volledige (roepnaam) naam van de client
    ''' Het veld Voorletters maakt het mogelijk deze in Kredietrapportage op te nemen
    ''' </remarks>
    Public Function HaalSqlContactpersonenFunctie(iRelatieID As Integer, iFunctieID As Integer, Optional iFunctieID2 As Integer = 0) As String

        ' A is the contact person linked to the requesting relation and B is the relation the
        ' function represents. B feeds the company name and registration number through left
        ' joins, so both are NULL when no represented relation is set.
        Dim sSql As String = "SELECT tblContactpersoonFuncties.FunctieID, tblAanhef.Aanhef,tblPersonen.Voorvoegsels,tblPersonen.Voorletters,tblPersonen.Tussenvoegsels,tblPersonen.Achternaam,tblPersonen.Achtervoegsels,tblPersonen.Geboortedatum,tblPersonen.BSN, tblNAW.BedrijfsNaam, Klanten.[KvK-nummer] AS KvkNummer " _
                             & "FROM tblContactpersoonFuncties " _
                             & "INNER JOIN tblRelatieContactpersonen AS A ON A.ID = tblContactpersoonFuncties.ContactpersoonID " _
                             & "INNER JOIN tblPersonen on tblPersonen.ID = A.PersoonID " _
                             & "LEFT JOIN tblAanhef on tblAanhef.ID = tblPersonen.AanhefID " _
                             & "LEFT JOIN tblRelatieContactpersonen AS B ON tblContactpersoonFuncties.VertegenwoordigdeID = B.ID " _
                             & "LEFT JOIN Klanten ON Klanten.RelatieID =  B.RelatieID " _
                             & "LEFT JOIN tblNAW ON tblNAW.RelatieID =  B.RelatieID " _
                             & "WHERE A.RelatieID=" & iRelatieID & " " _
                             & "AND (tblContactpersoonFuncties.Startdatum IS NULL OR tblContactpersoonFuncties.Startdatum <= GETDATE()) " _
                             & "AND (tblContactpersoonFuncties.Einddatum IS NULL OR tblContactpersoonFuncties.Einddatum > GETDATE()) " _
                             & "AND (tblContactpersoonFuncties.FunctieID=" & iFunctieID
        ' The opening parenthesis is in the base string, so the optional second function ID lands
        ' inside it. For IDs 3 and 7 the clause reads "AND (FunctieID=3 OR FunctieID=7)", and with
        ' iFunctieID2 = 0 it reads "AND (FunctieID=3)".
        If iFunctieID2 <> 0 Then sSql &= " OR tblContactpersoonFuncties.FunctieID=" & iFunctieID2
        ' Closes the parenthesis opened before the function ID. Without it the statement is
        ' invalid SQL.
        sSql &= ")"

        Return sSql

    End Function

    ''' <summary>
    ''' Builds the query that gathers the general company data for the import: name, e-mail,
    ''' registration and bank data, report settings, legal form, group, SBI code, bank and the
    ''' assigned staff member. Klanten is inner-joined, so only customers return a row. Every other
    ''' table is left-joined, so a missing record there gives NULL columns.
    ''' </summary>
    Public Function HaalSqlImportRecordAlgemeen(iRelatieID As Integer) As String

        ' 2. Maak de SQL-SELECT DML-statement om een vervolgkeuzelijst te vullen
        ' ----------------------------------------------------------------------
        Dim sSELECT As String = "SELECT tblNAW.BedrijfsNaam, tblNAW.[E-Mail] As Email, Klanten.[Datum opgericht] As DatumOpgericht, Klanten.[Kvk-nummer] As Kvknummer, Klanten.Verkoopoppervlakte, Klanten.AantalVerkooplocaties, Klanten.Bankrekeningnummer, tblPMReport.Samensteller, tblPMReport.DatumRapport, Klanten.Bedrijfsactiviteit, tblEntiteiten.Entiteit, tblEntiteiten.Plaats As EntiteitPlaats, tblEntiteiten.TelefoonNummer As EntiteitTelefoonNummer, tblEntiteiten.Email As EntiteitEmail, tblPMReportOnderdelen.KeuzeWinstverdelingVoor, tblPMReportOnderdelen.chkRappSubAVA, tblPMReportOnderdelen.txtRappSubDatumVerg, tblRechtsvormen.Rechtsvorm, tblGroepen.Groepsnaam, tblSbiCodes.Code AS SbiCode, tblBanken.Bank AS Banknaam, tblPersoneelEigen.NaamPersoneel, tblPersoneelEigen.Voorletters, tblPersoneelEigen.Tussenvoegsels, tblPersoneelEigen.Achternaam"

        ' 3. Maak de SQL-FROM DML-statement om in gegevens aan te passen
        ' ---------------------------------------------------------------------------
        Dim sFROM As String = " FROM tblNAW INNER JOIN Klanten ON tblNAW.RelatieID = Klanten.RelatieID LEFT JOIN tblPMReport ON tblNAW.RelatieID = tblPMReport.RelatieID LEFT JOIN tblGroepen ON Klanten.Groepsnaam = tblGroepen.ID LEFT JOIN tblEntiteiten ON tblNAW.Entiteit = tblEntiteiten.ID LEFT JOIN tblPMReportOnderdelen ON tblNAW.RelatieID = tblPMReportOnderdelen.RelatieID LEFT JOIN tblRechtsvormen ON Klanten.Rechtsvorm = tblRechtsvormen.RechtsvormID LEFT JOIN tblSbiCodes ON Klanten.SbiCodeID = tblSbiCodes.ID LEFT JOIN tblBanken ON Klanten.BankID = tblBanken.BankID LEFT JOIN tblPersoneelEigen ON Klanten.[Client begeleider] = tblPersoneelEigen.PersoonID"

        ' 4. Maak de SQL-WHERE DML-statement om in gegevens aan te passen
        ' ---------------------------------------------------------------
        Dim sWHERE As String = " WHERE tblNAW.RelatieID=" & iRelatieID

        Return sSELECT & sFROM & sWHERE

    End Function

    ''' <summary>
    ''' Returns every row of tblDochterondernemingen for the relation, with the highest percentage
    ''' first.
    ''' </summary>
    Public Function HaalSqlImportDeelnemingen(iRelatieID As Integer) As String

        ' 2. Maak de SQL-statement
        ' ------------------------
        Dim sSql As String = "SELECT * FROM tblDochterondernemingen WHERE RelatieID = " & iRelatieID

        ' 3. Sorteer
        ' ----------
        sSql &= " ORDER BY Percentage DESC"

        Return sSql

    End Function

    ''' <summary>
    ''' Reads three report flags and two text fields. The inner join returns a row only when the
    ''' relation has records in both tblPMReport and tblPMReportOnderdelen.
    ''' </summary>
    Public Function HaalSqlImportRecordOverigeGegevens(iRelatieID As Integer) As String

        Return "SELECT  tblPMReport.OverigBestEenmanVof, tblPMReport.OverigGebeurtNB, tblPMReportOnderdelen.chkRappSamVerkl, tblPMReportOnderdelen.chkRappAccVerkl, tblPMReportOnderdelen.chkRappBeoordVerkl FROM tblPMReport INNER JOIN tblPMReportOnderdelen ON tblPMReport.RelatieID = tblPMReportOnderdelen.RelatieID WHERE tblPMReport.RelatieID=" & iRelatieID & ""
        ' Table: tblPMReport       Fields: OverigBestEenmanVof, OverigGebeurtNB
        ' Table: tblPMReportOnderdelen     Fields: chkRappSamVerkl, chkRappAccVerkl, chkRappBeoordVerkl

    End Function

    ''' <summary>
    ''' Returns the rows of tblGrondslagen for one relation and one Grondslag number.
    ''' </summary>
    Public Function HaalSqlImportRecordGrondslagen(iRelatieID As Integer, iGrondslag As Integer) As String

        Return "SELECT tblGrondslagen.* FROM tblGrondslagen WHERE tblGrondslagen.RelatieID=" & iRelatieID & " AND Grondslag=" & iGrondslag & ""
        ' Table: tblGrondslagen;          Fields: txtGrondslagenTitel, txtGrondslagenTekst

    End Function

    ''' <summary>
    ''' Pairs each specification row of the relation with the template row that has the same iTBV
    ''' and SubID, taken from rows with no RelatieID and SjabloonID 1. The template columns get
    ''' their own aliases so they do not clash with the columns from A.*, and when no template
    ''' exists they are NULL.
    ''' </summary>
    Public Function HaalSqlImportRecordGrondslagenNew(iRelatieID As Integer) As String

        Return "SELECT A.*, B.txtTitel As TitelSjabloon, B.GrondslagCommercieel As GrondslagCommercieelSjabloon, B.GrondslagFiscaal As GrondslagFiscaalSjabloon " _
            & "FROM tblPMReportSpecificaties AS A " _
            & "LEFT JOIN tblPMReportSpecificaties AS B ON A.iTBV = B.iTBV AND A.SubID = B.SubID AND B.RelatieID IS NULL AND B.SjabloonID = 1 " _
            & "WHERE A.RelatieID = " & iRelatieID _
            & " ORDER BY A.iTBV, A.SubID"

    End Function

    ''' <summary>
    ''' Specification rows of the relation marked with chkTekstvakBanken = 1 for iTBV 8, 9 or 10,
    ''' sorted by iTBV and then SubID.
    ''' </summary>
    Public Function HaalSqlImportRecordToelichtingenBalansWenv(iRelatieID As Integer) As String

        Return "SELECT tblPMReportSpecificaties.* FROM tblPMReportSpecificaties WHERE RelatieID = " & iRelatieID & " AND chkTekstvakBanken = 1 AND (iTBV=8 OR iTBV=9 OR iTBV=10) ORDER BY iTBV, SubID"

    End Function

    ''' <summary>
    ''' Same filter as HaalSqlImportRecordToelichtingenBalansWenv, but only for iTBV 11.
    ''' </summary>
    Public Function HaalSqlImportRecordToelichtingenAlgemeen(iRelatieID As Integer) As String

        Return "SELECT tblPMReportSpecificaties.* FROM tblPMReportSpecificaties WHERE RelatieID = " & iRelatieID & " AND chkTekstvakBanken = 1 AND iTBV=11 ORDER BY iTBV, SubID"

    End Function

    ''' <summary>
    ''' Returns all share-capital rows of the relation. HaalToopTipAandelenkapitaal runs this query
    ''' and turns the rows into tooltip text.
    ''' </summary>
    Public Function HaalSqlAandelenkapitaal(iRelatieID As Integer) As String

        Return "SELECT * FROM tblAandelenkapitaal WHERE RelatieID= " & iRelatieID & ""
        ' Table: tblAandelenkapitaal      Fields: txtAandeelWaardeGewoon, txtAandeelGestortPer1Gewoon, txtAandeelGestortPer2Gewoon
        '                                         txtAandeelWaardePrior, txtAandeelGestortPer1Prior, txtAandeelGestortPer2Prior
        '                                         txtAandeelWaardePref, txtAandeelGestortPer1Pref, txtAandeelGestortPer2Pref
        '                                         txtAandeelWaardeCumPref, txtAandeelGestortPer1CumPref, txtAandeelGestortPer2CumPref

    End Function

    ''' <summary>
    ''' Builds tooltip text with the paid-up capital per share class: nominal value times the number
    ''' paid up. The number for the current period comes from the Per1 columns and for the previous
    ''' period from the Per2 columns. Classes with an amount of 0 are left out, and the text starts
    ''' with a line break when anything is added.
    ''' </summary>
    Public Function HaalToopTipAandelenkapitaal(ByVal PMdbCloneConn As BRANODEX.DataBase, iRelatieID As Integer, bVorigePeriode As Boolean) As String

        ' Declaraties
        Dim sResult As String = ""
        Dim sSqlAandelenkapitaal As String = HaalSqlAandelenkapitaal(iRelatieID)
        Dim drAandelenkapitaal As OdbcDataReader = PMdbCloneConn.GetReader(sSqlAandelenkapitaal)
        ' The amounts and the count are declared outside the loop, so they keep their value from
        ' one row to the next.
        Dim dGewoon As Double = 0
        Dim dPrior As Double = 0
        Dim dPref As Double = 0
        Dim dCumPref As Double = 0
        Dim iAantal As Integer = 0

        ' Vul het info-tekstvak voor Aandelenkapitaal
        Try
            ' Any error while reading rows ends the loop without a message, and the text built so
            ' far is returned.
            While drAandelenkapitaal.Read

                Try
                    ' The text columns are converted implicitly to Double and Integer. An empty or
                    ' non-numeric value throws, the inner Catch skips the multiplication, and
                    ' dGewoon keeps its value from the previous row, or 0 on the first row.
                    Dim dWaarde As Double = drAandelenkapitaal.Item("txtAandeelWaardeGewoon").ToString
                    If bVorigePeriode Then
                        iAantal = drAandelenkapitaal.Item("txtAandeelGestortPer2Gewoon").ToString
                    Else
                        iAantal = drAandelenkapitaal.Item("txtAandeelGestortPer1Gewoon").ToString
                    End If
                    ' Example: value 100 with 180 shares paid up gives 18000, shown as " - Gewone
                    ' aandelen: 18000". The "0" format rounds to whole units.
                    dGewoon = dWaarde * iAantal
                Catch ex As Exception
                End Try
                If dGewoon <> 0 Then
                    sResult &= Environment.NewLine & " - Gewone aandelen: " & Format(dGewoon, "0")
                End If

                Try
                    ' The same calculation for priority shares, with the same carry-over of dPrior
                    ' when a conversion fails.
                    Dim dWaarde As Double = drAandelenkapitaal.Item("txtAandeelWaardePrior").ToString
                    If bVorigePeriode Then
                        iAantal = drAandelenkapitaal.Item("txtAandeelGestortPer2Prior").ToString
                    Else
                        iAantal = drAandelenkapitaal.Item("txtAandeelGestortPer1Prior").ToString
                    End If
                    dPrior = dWaarde * iAantal
                Catch ex As Exception
                End Try
                If dPrior <> 0 Then
                    sResult &= Environment.NewLine & " - Prioriteitsaandelen: " & Format(dPrior, "0")
                End If

                Try
                    ' The same calculation for preference shares.
                    Dim dWaarde As Double = drAandelenkapitaal.Item("txtAandeelWaardePref").ToString
                    If bVorigePeriode Then
                        iAantal = drAandelenkapitaal.Item("txtAandeelGestortPer2Pref").ToString
                    Else
                        iAantal = drAandelenkapitaal.Item("txtAandeelGestortPer1Pref").ToString
                    End If
                    dPref = dWaarde * iAantal
                Catch ex As Exception
                End Try
                If dPref <> 0 Then
                    sResult &= Environment.NewLine & " - Preferente aandelen: " & Format(dPref, "0")
                End If

                Try
                    ' The same calculation for cumulative preference shares.
                    Dim dWaarde As Double = drAandelenkapitaal.Item("txtAandeelWaardeCumPref").ToString
                    If bVorigePeriode Then
                        iAantal = drAandelenkapitaal.Item("txtAandeelGestortPer2CumPref").ToString
                    Else
                        iAantal = drAandelenkapitaal.Item("txtAandeelGestortPer1CumPref").ToString
                    End If
                    dCumPref = dWaarde * iAantal
                Catch ex As Exception
                End Try
                If dCumPref <> 0 Then
                    sResult &= Environment.NewLine & " - Cumulatief preferente aandelen: " & Format(dCumPref, "0")
                End If

            End While
        Catch ex As Exception
        End Try
        ' The reader is closed after the swallowed errors as well, because the Try block does not
        ' return early.
        drAandelenkapitaal.Close()

        Return sResult

    End Function

    ''' <summary>
    ''' Joins the titles and texts of the specification rows of one relation with a fixed iTBV into
    ''' one text, in SubID order. iTBV 12 is used by default and 13 when isStatutaireBepalingen is
    ''' True. The result is "" when there are no rows or all of them are empty.
    ''' </summary>
    Public Function HaalNibovOfStatutaireBepalingen(ByVal PMdbCloneConn As BRANODEX.DataBase, iRelatieID As Integer, Optional isStatutaireBepalingen As Boolean = False) As String

        'By Default the NIBOV section will be returned
        'If isStatutairBepalingen equals True, then the StatutaireBepalingen will be returned
        Dim iTBV As Integer = 12
        If isStatutaireBepalingen Then iTBV = 13

        Dim sSqlAlgemeen As String = "SELECT tblPMReportSpecificaties.* FROM tblPMReportSpecificaties WHERE tblPMReportSpecificaties.RelatieID = " & iRelatieID & " AND tblPMReportSpecificaties.iTBV=" & iTBV & " ORDER BY tblPMReportSpecificaties.SubID"
        Dim drAlgemeen As OdbcDataReader = PMdbCloneConn.GetReader(sSqlAlgemeen)

        ' Vul het info-tekstvak voor Bankgegevens:Algemeen
        Dim sResult As String = ""
        Try
            While drAlgemeen.Read

                ' Title and text are trimmed, so values made only of spaces count as empty and are
                ' skipped.
                Dim sTitel As String = drAlgemeen.Item("txtTitel").ToString.Trim
                Dim sTekst As String = drAlgemeen.Item("txtTekstvak").ToString.Trim

                If sTitel <> "" Or sTekst <> "" Then

                    If sTitel <> "" Then
                        ' A line break is added only when text is already present, so the result
                        ' never starts with a line break. For rows ("T1", "") and ("", "X") the
                        ' result is "T1", a line break, then "X".
                        If sResult <> "" Then sResult &= Environment.NewLine
                        sResult &= sTitel
                    End If
                    If sTekst <> "" Then
                        If sResult <> "" Then sResult &= Environment.NewLine
                        sResult &= sTekst
                    End If

                End If

            End While
        Catch ex As Exception
        End Try
        ' The reader is closed even after a read error, which the Catch above swallows.
        drAlgemeen.Close()

        Return sResult

    End Function

    ''' <summary>
    ''' Information is retrieved on the customer's address of the given type
    ''' An address is only retrieved if it is the current address and not the historical address
    ''' </summary>
    ''' <param name="PMdbCloneConn">Connection object to BRANODEX-Record</param>
    ''' <param name="iRelatieID">ID of customer</param>
    ''' <param name="iAdresTypeID">ID of address type</param>
    ''' <param name="sStraat">Address Street, if found populated, otherwise empty.</param>
    ''' <param name="sHuisnummer">Address House Number, If found populated, otherwise empty.</param>
    ''' <param name="sHuisnummertoevoeging">Address House Number Adition, If found populated, otherwise empty.</param>
    ''' <param name="sPostcode">Address Postal Code, if found populated, otherwise empty. Spaces are removed for addresses in The Netherlands.</param>
    ''' <param name="sPlaats">Address City, if found populated, otherwise empty.</param>
    ''' <param name="sLocatieomschrijving">Address LocationDescription, if found populated, otherwise empty.</param>
    ''' <param name="sRegionaam">Address Region, if found populated, otherwise empty.</param>
    ''' <param name="sLand">Address Name of the Country, if found populated, otherwise empty.</param>
    ''' <param name="bIsBuitenlandsAdres">Boolean, True if address is located abroad, False if in The Netherlands</param>
    Public Function HaalAdres(PMdbCloneConn As BRANODEX.DataBase, iRelatieID As Integer, iAdresTypeID As Integer, ByRef sStraat As String, ByRef sHuisnummer As String, ByRef sHuisnummertoevoeging As String, ByRef sPostcode As String, ByRef sPlaats As String, ByRef sLocatieomschrijving As String, ByRef sRegionaam As String, ByRef sLand As String, ByRef bIsBuitenlandsAdres As Boolean, Optional ByRef sIsoCode3 As String = "", Optional ByRef bIsPostbusAdres As Boolean = False) As Boolean

        'Initialize variables for each lookup
        sStraat = ""
        ' Every output is reset first, so a value left over from an earlier lookup never shows up
        ' when no address is found.
        sHuisnummer = ""
        sHuisnummertoevoeging = ""
        sPostcode = ""
        sPlaats = ""
        sLocatieomschrijving = ""
        sRegionaam = ""
        sLand = ""
        bIsBuitenlandsAdres = False
        sIsoCode3 = ""
        bIsPostbusAdres = False
        Dim bAdresAanwezig As Boolean = False

        'Lookup address information
        Dim sSqlAdres As String = "SELECT Straat, Huisnummer, Huisnummertoevoeging, Postcode, Plaats, Locatieomschrijving, Regionaam, IsPostbus, Naam As Land, IsoCode2, IsoCode3 FROM tblAdressen INNER JOIN tblRelatieAdressen ON tblRelatieAdressen.AdresID = tblAdressen.ID LEFT OUTER JOIN tblIsoLanden ON tblIsoLanden.ID = tblAdressen.LandID WHERE tblRelatieAdressen.RelatieID = " & iRelatieID & " AND tblRelatieAdressen.Einddatum IS NULL AND tblRelatieAdressen.AdresTypeID = " & iAdresTypeID & ""
        Dim drAdres As OdbcDataReader = PMdbCloneConn.GetReader(sSqlAdres)

        ' ISO code 2  = NL
        ' ISO code 3  = NLD

        Try
            ' When several current addresses of the same type exist, each row overwrites the
            ' outputs and the last one wins.
            While drAdres.Read

                'Address is in any case present, but may not be complete
                bAdresAanwezig = True
                sStraat = drAdres.Item("Straat").ToString.Trim
                sHuisnummer = drAdres.Item("Huisnummer").ToString.Trim
                sHuisnummertoevoeging = drAdres.Item("Huisnummertoevoeging").ToString.Trim
                ' The postal code is not trimmed here. Only Dutch addresses get their spaces
                ' removed further down.
                sPostcode = drAdres.Item("Postcode").ToString
                sPlaats = drAdres.Item("Plaats").ToString.Trim
                sLocatieomschrijving = drAdres.Item("Locatieomschrijving").ToString.Trim
                sRegionaam = drAdres.Item("Regionaam").ToString.Trim
                sLand = drAdres.Item("Land").ToString.Trim
                sIsoCode3 = drAdres.Item("IsoCode3").ToString.Trim
                ' IsPostbus is converted to Boolean implicitly. A NULL value throws, the Catch
                ' below then returns False, even though the string outputs already hold that row's
                ' values.
                bIsPostbusAdres = drAdres.Item("IsPostbus")

                'Set IsBuitenlandsAdres if country is not Nederland and not empty
                If sLand <> "Nederland" And sLand <> "" Then bIsBuitenlandsAdres = True

                'Removes spacings in zipcode for address in The Netherlands
                If Not bIsBuitenlandsAdres Then sPostcode = sPostcode.Replace(" ", "")

            End While
        Catch ex As Exception
            ' Any read or conversion error reports the address as missing. The reader is still
            ' closed below.
            bAdresAanwezig = False
        End Try
        drAdres.Close()

        Return bAdresAanwezig

    End Function

End Class
End Namespace
