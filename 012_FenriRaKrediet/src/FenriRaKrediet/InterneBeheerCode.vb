' Builds two fixed reference tables from string literals and writes each one to an XML file in the
' root of the C: drive. Both public procedures follow the same path. They split a literal on "~"
' into records and on "|" into fields, copy the fields by position into rows of a new DataTable
' inside a named DataSet, and then call WriteXml without a schema. The two procedures share no
' state, can run in any order, and each writes only its own file.
Namespace FenriRaKrediet
Partial Module InterneBeheerCode 'zodoende is het mogelijk om de code over meerdere bestanden te verdelen

#Region "ALLGEMENEDECLARATIES"
#Region "Declaraties"
    ''' <summary>
    ''' A module-level Dim is Private, so this DataSet can be reached only from code inside
    ''' InterneBeheerCode.
    ''' </summary>
    Dim PMdsXbrl As New DataSet
#End Region
#End Region

    ''' <summary>
    ''' Fills a table with one row per country record and writes it to C:\Landen.xml. The literal
    ''' below is the only data source, so adding or correcting a country means editing that string.
    ''' </summary>
    Public Sub AanmakenXMLLandCodes()
        Dim lngtal As Integer
        Dim LanddatasetReeksnr As String

        lngtal = 0
        ' Each record has five "|"-separated fields: Dutch name, English name, three-letter code,
        ' two-letter code, and a last field that is "1" in every record. Records are joined by
        ' "~". The final record must not end with "~": an empty trailing element would split into
        ' a single field, and DatalijstJ(1) would then throw IndexOutOfRangeException. Some
        ' English names hold two spellings joined by "!". Nothing here splits on "!", so the whole
        ' text lands in NaamENG.
        LanddatasetReeksnr = "Afghanistan|Afghanistan|AFG|AF|1~" _
                    & "Åland|Åland Islands|ALA|AX|1~" _
                    & "Albanië|Albania|ALB|AL|1~" _
                    & "Algerije|Algeria|DZA|DZ|1~" _
                    & "Amerikaans-Samoa|American Samoa|ASM|AS|1~" _
                    & "Andorra|Andorra|AND|AD|1~" _
                    & "Angola|Angola|AGO|AO|1~" _
                    & "Anguilla|Anguilla|AIA|AI|1~" _
                    & "Antarctica|Antarctica|ATA|AQ|1~" _
                    & "Antigua en Barbuda|Antigua and Barbuda|ATG|AG|1~" _
                    & "Argentinië|Argentina|ARG|AR|1~" _
                    & "Armenië|Armenia|ARM|AM|1~" _
                    & "Aruba|Aruba|ABW|AW|1~" _
                    & "Australië|Australia|AUS|AU|1~" _
                    & "Oostenrijk|Austria|AUT|AT|1~" _
                    & "Azerbeidzjan|Azerbaijan|AZE|AZ|1~" _
                    & "Bahama's|Bahamas|BHS|BS|1~" _
                    & "Bahrein|Bahrain|BHR|BH|1~" _
                    & "Bangladesh|Bangladesh|BGD|BD|1~" _
                    & "Barbados|Barbados|BRB|BB|1~" _
                    & "Wit-Rusland|Belarus|BLR|BY|1~" _
                    & "België|Belgium|BEL|BE|1~" _
                    & "Belize|Belize|BLZ|BZ|1~" _
                    & "Benin|Benin|BEN|BJ|1~" _
                    & "Bermuda|Bermuda|BMU|BM|1~" _
                    & "Bhutan|Bhutan|BTN|BT|1~" _
                    & "Bolivia|Bolivia, Plurinational State of|BOL|BO|1~" _
                    & "Bonaire, Saint Eustatius en Saba|Bonaire, Saint Eustatius and Saba|BES|BQ|1~" _
                    & "Bosnië en Herzegovina|Bosnia and Herzegovina|BIH|BA|1~" _
                    & "Botswana|Botswana|BWA|BW|1~" _
                    & "Bouvet|Bouvet Island|BVT|BV|1~" _
                    & "Brazilië|Brazil|BRA|BR|1~" _
                    & "Brits Territorium in de Indische Oceaan|British Indian Ocean Territory|IOT|IO|1~" _
                    & "Brunei|Brunei Darussalam|BRN|BN|1~" _
                    & "Bulgarije|Bulgaria|BGR|BG|1~" _
                    & "Burkina Faso|Burkina Faso|BFA|BF|1~" _
                    & "Burundi|Burundi|BDI|BI|1~" _
                    & "Cambodja|Cambodia|KHM|KH|1~" _
                    & "Kameroen|Cameroon|CMR|CM|1~" _
                    & "Canada|Canada|CAN|CA|1~" _
                    & "Kaapverdië|Cape Verde|CPV|CV|1~" _
                    & "Kaaimaneilanden|Cayman Islands|CYM|KY|1~" _
                    & "Centraal-Afrikaanse Republiek|Central African Republic|CAF|CF|1~" _
                    & "Tsjaad|Chad|TCD|TD|1~" _
                    & "Chili|Chile|CHL|CL|1~" _
                    & "China|China|CHN|CN|1~" _
                    & "Christmaseiland|Christmas Island|CXR|CX|1~" _
                    & "Cocoseilanden|Cocos (Keeling) Islands|CCK|CC|1~" _
                    & "Colombia|Colombia|COL|CO|1~" _
                    & "Comoren|Comoros|COM|KM|1~" _
                    & "Congo-Brazzaville|Congo|COG|CG|1~" _
                    & "Congo-Kinshasa|Congo, the Democratic Republic of the|COD|CD|1~" _
                    & "Cookeilanden|Cook Islands|COK|CK|1~" _
                    & "Costa Rica|Costa Rica|CRI|CR|1~" _
                    & "Ivoorkust|Cote d'Ivoire !Côte d'Ivoire|CIV|CI|1~" _
                    & "Kroatië|Croatia|HRV|HR|1~" _
                    & "Cuba|Cuba|CUB|CU|1~" _
                    & "Curaçao|Curaçao|CUW|CW|1~" _
                    & "Cyprus|Cyprus|CYP|CY|1~" _
                    & "Tsjechië|Czech Republic|CZE|CZ|1~" _
                    & "Denemarken|Denmark|DNK|DK|1~" _
                    & "Djibouti|Djibouti|DJI|DJ|1~" _
                    & "Dominica|Dominica|DMA|DM|1~" _
                    & "Dominicaanse Republiek|Dominican Republic|DOM|DO|1~" _
                    & "Ecuador|Ecuador|ECU|EC|1~" _
                    & "Egypte|Egypt|EGY|EG|1~" _
                    & "El Salvador|El Salvador|SLV|SV|1~" _
                    & "Equatoriaal-Guinea|Equatorial Guinea|GNQ|GQ|1~" _
                    & "Eritrea|Eritrea|ERI|ER|1~" _
                    & "Estland|Estonia|EST|EE|1~" _
                    & "Ethiopië|Ethiopia|ETH|ET|1~" _
                    & "Falklandeilanden|Falkland Islands (Malvinas)|FLK|FK|1~" _
                    & "Faeröer|Faroe Islands|FRO|FO|1~" _
                    & "Fiji|Fiji|FJI|FJ|1~" _
                    & "Finland|Finland|FIN|FI|1~" _
                    & "Frankrijk|France|FRA|FR|1~" _
                    & "Frans-Guyana|French Guiana|GUF|GF|1~" _
                    & "Frans-Polynesië|French Polynesia|PYF|PF|1~" _
                    & "Franse Zuidelijke en Antarctische Gebieden|French Southern Territories|ATF|TF|1~" _
                    & "Gabon|Gabon|GAB|GA|1~" _
                    & "Gambia|Gambia|GMB|GM|1~" _
                    & "Georgië|Georgia|GEO|GE|1~" _
                    & "Duitsland|Germany|DEU|DE|1~" _
                    & "Ghana|Ghana|GHA|GH|1~" _
                    & "Gibraltar|Gibraltar|GIB|GI|1~" _
                    & "Griekenland|Greece|GRC|GR|1~" _
                    & "Groenland|Greenland|GRL|GL|1~" _
                    & "Grenada|Grenada|GRD|GD|1~" _
                    & "Guadeloupe|Guadeloupe|GLP|GP|1~" _
                    & "Guam|Guam|GUM|GU|1~" _
                    & "Guatemala|Guatemala|GTM|GT|1~" _
                    & "Guernsey|Guernsey|GGY|GG|1~" _
                    & "Guinee|Guinea|GIN|GN|1~" _
                    & "Guinee-Bissau|Guinea-Bissau|GNB|GW|1~" _
                    & "Guyana|Guyana|GUY|GY|1~" _
                    & "Haïti|Haiti|HTI|HT|1~" _
                    & "Heard en McDonaldeilanden|Heard Island and McDonald Islands|HMD|HM|1~" _
                    & "Vaticaanstad|Holy See (Vatican City State)|VAT|VA|1~" _
                    & "Honduras|Honduras|HND|HN|1~" _
                    & "Hongkong|Hong Kong|HKG|HK|1~" _
                    & "Hongarije|Hungary|HUN|HU|1~" _
                    & "IJsland|Iceland|ISL|IS|1~" _
                    & "India|India|IND|IN|1~" _
                    & "Indonesië|Indonesia|IDN|ID|1~" _
                    & "Iran|Iran, Islamic Republic of|IRN|IR|1~" _
                    & "Irak|Iraq|IRQ|IQ|1~" _
                    & "Ierland|Ireland|IRL|IE|1~" _
                    & "Isle of Man|Isle of Man|IMN|IM|1~" _
                    & "Israël|Israel|ISR|IL|1~" _
                    & "Italië|Italy|ITA|IT|1~" _
                    & "Jamaica|Jamaica|JAM|JM|1~" _
                    & "Japan|Japan|JPN|JP|1~" _
                    & "Jersey|Jersey|JEY|JE|1~" _
                    & "Jordanië|Jordan|JOR|JO|1~" _
                    & "Kazachstan|Kazakhstan|KAZ|KZ|1~" _
                    & "Kenia|Kenya|KEN|KE|1~" _
                    & "Kiribati|Kiribati|KIR|KI|1~" _
                    & "Noord-Korea|Korea, Democratic People's Republic of|PRK|KP|1~" _
                    & "Zuid-Korea|Korea, Republic of|KOR|KR|1~" _
                    & "Koeweit|Kuwait|KWT|KW|1~" _
                    & "Kirgizië|Kyrgyzstan|KGZ|KG|1~" _
                    & "Laos|Lao People's Democratic Republic|LAO|LA|1~" _
                    & "Letland|Latvia|LVA|LV|1~" _
                    & "Libanon|Lebanon|LBN|LB|1~" _
                    & "Lesotho|Lesotho|LSO|LS|1~" _
                    & "Liberia|Liberia|LBR|LR|1~" _
                    & "Libië|Libyan Arab Jamahiriya|LBY|LY|1~" _
                    & "Liechtenstein|Liechtenstein|LIE|LI|1~" _
                    & "Litouwen|Lithuania|LTU|LT|1~" _
                    & "Luxemburg|Luxembourg|LUX|LU|1~" _
                    & "Macau|Macao|MAC|MO|1~" _
                    & "Macedonië|Macedonia, the former Yugoslav Republic of|MKD|MK|1~" _
                    & "Madagaskar|Madagascar|MDG|MG|1~" _
                    & "Malawi|Malawi|MWI|MW|1~" _
                    & "Maleisië|Malaysia|MYS|MY|1~" _
                    & "Maldiven|Maldives|MDV|MV|1~" _
                    & "Mali|Mali|MLI|ML|1~" _
                    & "Malta|Malta|MLT|MT|1~" _
                    & "Marshalleilanden|Marshall Islands|MHL|MH|1~" _
                    & "Martinique|Martinique|MTQ|MQ|1~" _
                    & "Mauritanië|Mauritania|MRT|MR|1~" _
                    & "Mauritius|Mauritius|MUS|MU|1~" _
                    & "Mayotte|Mayotte|MYT|YT|1~" _
                    & "Mexico|Mexico|MEX|MX|1~" _
                    & "Micronesia|Micronesia, Federated States of|FSM|FM|1~" _
                    & "Moldavië|Moldova, Republic of|MDA|MD|1~" _
                    & "Monaco|Monaco|MCO|MC|1~" _
                    & "Mongolië|Mongolia|MNG|MN|1~" _
                    & "Montenegro|Montenegro|MNE|ME|1~" _
                    & "Montserrat|Montserrat|MSR|MS|1~" _
                    & "Marokko|Morocco|MAR|MA|1~" _
                    & "Mozambique|Mozambique|MOZ|MZ|1~" _
                    & "Myanmar|Myanmar|MMR|MM|1~" _
                    & "Namibië|Namibia|NAM|NA|1~" _
                    & "Nauru|Nauru|NRU|NR|1~" _
                    & "Nepal|Nepal|NPL|NP|1~" _
                    & "Nederland|Netherlands|NLD|NL|1~" _
                    & "Nieuw-Caledonië|New Caledonia|NCL|NC|1~" _
                    & "Nieuw-Zeeland|New Zealand|NZL|NZ|1~" _
                    & "Nicaragua|Nicaragua|NIC|NI|1~" _
                    & "Niger|Niger|NER|NE|1~" _
                    & "Nigeria|Nigeria|NGA|NG|1~" _
                    & "Niue|Niue|NIU|NU|1~" _
                    & "Norfolk|Norfolk Island|NFK|NF|1~" _
                    & "Noordelijke Marianen|Northern Mariana Islands|MNP|MP|1~" _
                    & "Noorwegen|Norway|NOR|NO|1~" _
                    & "Oman|Oman|OMN|OM|1~" _
                    & "Pakistan|Pakistan|PAK|PK|1~" _
                    & "Palau|Palau|PLW|PW|1~" _
                    & "Palestijnse Autoriteit|Palestinian Territory, Occupied|PSE|PS|1~" _
                    & "Panama|Panama|PAN|PA|1~" _
                    & "Papoea-Nieuw-Guinea|Papua New Guinea|PNG|PG|1~" _
                    & "Paraguay|Paraguay|PRY|PY|1~" _
                    & "Peru|Peru|PER|PE|1~" _
                    & "Filipijnen|Philippines|PHL|PH|1~" _
                    & "Pitcairneilanden|Pitcairn|PCN|PN|1~" _
                    & "Polen|Poland|POL|PL|1~" _
                    & "Portugal|Portugal|PRT|PT|1~" _
                    & "Puerto Rico|Puerto Rico|PRI|PR|1~" _
                    & "Qatar|Qatar|QAT|QA|1~" _
                    & "Réunion|Reunion !Réunion|REU|RE|1~" _
                    & "Roemenië|Romania|ROU|RO|1~" _
                    & "Rusland|Russian Federation|RUS|RU|1~" _
                    & "Rwanda|Rwanda|RWA|RW|1~" _
                    & "Saint-Barthélemy|Saint Barthélemy|BLM|BL|1~" _
                    & "Sint-Helena, Ascension en Tristan da Cunha|Saint Helena, Ascension and Tristan da Cunha|SHN|SH|1~" _
                    & "Saint Kitts en Nevis|Saint Kitts and Nevis|KNA|KN|1~" _
                    & "Saint Lucia|Saint Lucia|LCA|LC|1~" _
                    & "Sint Maarten (Frans deel)|Saint Martin (French part)|MAF|MF|1~" _
                    & "Saint-Pierre en Miquelon|Saint Pierre and Miquelon|SPM|PM|1~" _
                    & "Saint Vincent en de Grenadines|Saint Vincent and the Grenadines|VCT|VC|1~" _
                    & "Samoa|Samoa|WSM|WS|1~" _
                    & "San Marino|San Marino|SMR|SM|1~" _
                    & "Sao Tomé en Principe|Sao Tome and Principe|STP|ST|1~" _
                    & "Saoedi-Arabië|Saudi Arabia|SAU|SA|1~" _
                    & "Senegal|Senegal|SEN|SN|1~" _
                    & "Servië|Serbia|SRB|RS|1~" _
                    & "Seychellen|Seychelles|SYC|SC|1~" _
                    & "Sierra Leone|Sierra Leone|SLE|SL|1~" _
                    & "Singapore|Singapore|SGP|SG|1~" _
                    & "Sint Maarten (Nederlands deel)|Sint Maarten (Dutch part)|SXM|SX|1~" _
                    & "Slowakije|Slovakia|SVK|SK|1~" _
                    & "Slovenië|Slovenia|SVN|SI|1~" _
                    & "Salomonseilanden|Solomon Islands|SLB|SB|1~" _
                    & "Somalië|Somalia|SOM|SO|1~" _
                    & "Zuid-Afrika|South Africa|ZAF|ZA|1~" _
                    & "Zuid-Georgië en de Zuidelijke Sandwicheilanden|South Georgia and the South Sandwich Islands|SGS|GS|1~" _
                    & "Spanje|Spain|ESP|ES|1~" _
                    & "Sri Lanka|Sri Lanka|LKA|LK|1~" _
                    & "Soedan|Sudan|SDN|SD|1~" _
                    & "Suriname|Suriname|SUR|SR|1~" _
                    & "Spitsbergen en Jan Mayen|Svalbard and Jan Mayen|SJM|SJ|1~" _
                    & "Swaziland|Swaziland|SWZ|SZ|1~" _
                    & "Zweden|Sweden|SWE|SE|1~" _
                    & "Zwitserland|Switzerland|CHE|CH|1~" _
                    & "Syrië|Syrian Arab Republic|SYR|SY|1~" _
                    & "Taiwan|Taiwan, Province of China|TWN|TW|1~" _
                    & "Tadzjikistan|Tajikistan|TJK|TJ|1~" _
                    & "Tanzania|Tanzania, United Republic of|TZA|TZ|1~" _
                    & "Thailand|Thailand|THA|TH|1~" _
                    & "Oost-Timor|Timor-Leste|TLS|TL|1~" _
                    & "Togo|Togo|TGO|TG|1~" _
                    & "Tokelau-eilanden|Tokelau|TKL|TK|1~" _
                    & "Tonga|Tonga|TON|TO|1~" _
                    & "Trinidad en Tobago|Trinidad and Tobago|TTO|TT|1~" _
                    & "Tunesië|Tunisia|TUN|TN|1~" _
                    & "Turkije|Turkey|TUR|TR|1~" _
                    & "Turkmenistan|Turkmenistan|TKM|TM|1~" _
                    & "Turks- en Caicoseilanden|Turks and Caicos Islands|TCA|TC|1~" _
                    & "Tuvalu|Tuvalu|TUV|TV|1~" _
                    & "Oeganda|Uganda|UGA|UG|1~" _
                    & "Oekraïne|Ukraine|UKR|UA|1~" _
                    & "Verenigde Arabische Emiraten|United Arab Emirates|ARE|AE|1~" _
                    & "Verenigd Koninkrijk|United Kingdom|GBR|GB|1~" _
                    & "Verenigde Staten|United States|USA|US|1~" _
                    & "Kleine Pacifische eilanden van de Verenigde Staten|United States Minor Outlying Islands|UMI|UM|1~" _
                    & "Uruguay|Uruguay|URY|UY|1~" _
                    & "Oezbekistan|Uzbekistan|UZB|UZ|1~" _
                    & "Vanuatu|Vanuatu|VUT|VU|1~" _
                    & "Venezuela|Venezuela, Bolivarian Republic of|VEN|VE|1~" _
                    & "Vietnam|Viet Nam|VNM|VN|1~" _
                    & "Britse Maagdeneilanden|Virgin Islands, British|VGB|VG|1~" _
                    & "Amerikaanse Maagdeneilanden|Virgin Islands, U.S.|VIR|VI|1~" _
                    & "Wallis en Futuna|Wallis and Futuna|WLF|WF|1~" _
                    & "Westelijke Sahara|Western Sahara|ESH|EH|1~" _
                    & "Jemen|Yemen|YEM|YE|1~" _
                    & "Zambia|Zambia|ZMB|ZM|1~" _
                    & "Zimbabwe|Zimbabwe|ZWE|ZW|1"

        Dim Landendataset As New DataSet
        Dim datatablelanden As New DataTable

        ' DataSetName becomes the XML root element and the table name becomes the element around
        ' each row, so the file has the shape <Landen><Land>...</Land></Landen>.
        Landendataset.DataSetName = "Landen"
        Landendataset.Tables.Add("Land")

        ' Points the local at the table owned by the DataSet. The DataTable created in its
        ' declaration is dropped, and only the table inside Landendataset reaches the file.
        datatablelanden = Landendataset.Tables("Land")

        ' Columns added without a type hold String. Their order must match the positions used in
        ' the loop, because rows are filled by index r(0) to r(4), not by name.
        datatablelanden.Columns.Add("Naam")
        datatablelanden.Columns.Add("NaamENG")
        datatablelanden.Columns.Add("Alpha3")
        datatablelanden.Columns.Add("Alpha2")
        datatablelanden.Columns.Add("Type")

        Dim ReeksDatalijst() As String
        Dim DatalijstJ() As String
        ' A limit of -1 returns every piece, so no records are merged into the last element.
        ReeksDatalijst = Split(LanddatasetReeksnr, "~", -1, CompareMethod.Binary)

        ' GetLength(0) - 1 is the upper bound of the one-dimensional array, so each record is
        ' visited exactly once.
        For lngtal = 0 To ReeksDatalijst.GetLength(0) - 1  'alle landen overlopen
            ' For example, "Nederland|Netherlands|NLD|NL|1" splits into five fields: Naam
            ' "Nederland", NaamENG "Netherlands", Alpha3 "NLD", Alpha2 "NL" and Type "1". A record
            ' with fewer than five fields throws on the missing index before its row is added.
            DatalijstJ = Split(ReeksDatalijst(lngtal).ToString, "|", -1, CompareMethod.Binary)
            ' NewRow gives a detached row with this table's columns; it becomes part of the table
            ' only at Rows.Add.
            Dim r As DataRow = datatablelanden.NewRow
            ' Trim strips only leading and trailing spaces, so the space before "!" in "Cote
            ' d'Ivoire !Côte d'Ivoire" is kept.
            r(0) = Trim(DatalijstJ(0).ToString)
            r(1) = Trim(DatalijstJ(1).ToString)
            r(2) = Trim(DatalijstJ(2).ToString)
            r(3) = Trim(DatalijstJ(3).ToString)
            r(4) = Trim(DatalijstJ(4).ToString)

            datatablelanden.Rows.Add(r)
        Next

        Try
            ' IgnoreSchema writes only the data, so a reader that loads the file gets untyped
            ' string columns. An existing file at that path is replaced. Exceptions from the
            ' write, such as missing write access to the drive root, are caught and dropped, so
            ' the caller cannot tell whether the file was produced.
            Landendataset.WriteXml("C:\Landen.xml", XmlWriteMode.IgnoreSchema)   'naar xml
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Builds a table of value-format descriptions, one row per named type, and writes it to
    ''' C:\Formaten.xml. Unlike the country table, four columns are Boolean, so their values are
    ''' written as true or false.
    ''' </summary>
    Public Sub AanmakenXMLDataTypen()
        Dim lngtal As Integer
        Dim DataTypeReeksnr As String

        ' Each record below must hold exactly eleven "|"-separated fields, mapped by position to
        ' ID, Type, Lengte, LengteVerplicht, Alfabetisch, Decimalen, StringFormat, Positief,
        ' Negatief, Min and Max. Empty fields are allowed except at position 3, which every record
        ' gives as 0 or 1. As in the country list, the last record has no trailing "~".
        lngtal = 0
        '      Type/Veldlengte/Vast Aantal tekens/Alfabetisch/Positief/Negatief
        DataTypeReeksnr = "FinancialStatement|A|10000|0|||||||~" _
                    & "cd_ISOcountrycode3166_3|A|3|1|1||||||~" _
                    & "cd_ISOcountryname3166|A|10000|0|||||||~" _
                    & "cd_legal|A|10000|0|||||||~" _
                    & "VoorNa|A|4|0|||||||~" _
                    & "monetaryNoDecimals|N|13|0||||1|1||~" _
                    & "nlzip|A|6|1|0||||||~" _
                    & "nonNegativeMonetary|N|13|0||||1|0||~" _
                    & "nonNegativeMonetaryNoDecimals|N|13|0||||1|0||~" _
                    & "boolean|B|1|1|1||||||~" _
                    & "date|D|10|1|||yyyy-MM-dd||||~" _
                    & "decimal|N|13|0||2||1|0||~" _
                    & "percentage|N|1|1||2||1|0||1~" _
                    & "integer|N|13|0||||1|1||~" _
                    & "monetary|N|13|0||||1|1||~" _
                    & "nonNegativeInteger|N|13|0||||1|0||~" _
                    & "string|A|10000|0|0||||||~" _
                    & "email|A|254|0|0||||||"

        Dim DatatypenDataset As New DataSet
        Dim Datatable As New DataTable

        ' Produces the XML shape <DataTypen><DataType>...</DataType></DataTypen>.
        DatatypenDataset.DataSetName = "DataTypen"
        DatatypenDataset.Tables.Add("DataType")

        ' The table created in the declaration above is replaced by the one owned by
        ' DatatypenDataset, and only that one is written.
        Datatable = DatatypenDataset.Tables("DataType")

        ' Eleven columns, filled by index in the loop; inserting a column anywhere but at the end
        ' shifts every later index and misplaces values.
        Datatable.Columns.Add("ID")
        Datatable.Columns.Add("Type")
        Datatable.Columns.Add("Lengte")
        Datatable.Columns.Add("LengteVerplicht")
        Datatable.Columns.Add("Alfabetisch")
        Datatable.Columns.Add("Decimalen")
        Datatable.Columns.Add("StringFormat")
        Datatable.Columns.Add("Positief")
        Datatable.Columns.Add("Negatief")
        Datatable.Columns.Add("Min")
        Datatable.Columns.Add("Max")

        Dim ReeksDatalijst() As String
        Dim DatalijstJ() As String

        ' Types are changed before any row exists; a DataColumn's DataType can no longer be
        ' changed once the table holds data, so this loop must stay ahead of the fill loop. The
        ' four flag columns get DefaultValue False, which a row keeps whenever its field is left
        ' unassigned below.
        For Each column As DataColumn In Datatable.Columns
            If column.ColumnName = "LengteVerplicht" Or column.ColumnName = "Alfabetisch" Or column.ColumnName = "Positief" _
                Or column.ColumnName = "Negatief" Then
                ' With Boolean storage the XML shows "true" or "false" instead of the source "1"
                ' or "0".
                column.DataType = GetType(Boolean)
                column.DefaultValue = False
            Else
                column.DataType = GetType(String)
            End If

        Next

        ReeksDatalijst = Split(DataTypeReeksnr, "~", -1, CompareMethod.Binary)

        ' Visits each record once. A trailing "~" in the literal would add an empty record whose
        ' single field makes DatalijstJ(1) throw.
        For lngtal = 0 To ReeksDatalijst.GetLength(0) - 1  'alle datatypen overlopen
            ' Worked example: "percentage|N|1|1||2||1|0||1" gives ID "percentage", Type "N",
            ' Lengte "1", LengteVerplicht True, Alfabetisch left at False, Decimalen "2",
            ' StringFormat "", Positief True, Negatief False, Min "" and Max "1".
            DatalijstJ = Split(ReeksDatalijst(lngtal).ToString, "|", -1, CompareMethod.Binary)
            Dim r As DataRow = Datatable.NewRow
            r(0) = Trim(DatalijstJ(0).ToString)
            r(1) = Trim(DatalijstJ(1).ToString)
            r(2) = Trim(DatalijstJ(2).ToString)
            ' CBool turns "1" into True and "0" into False. This field is converted without an
            ' empty check, so a record with an empty fourth field would raise
            ' InvalidCastException.
            r(3) = CBool(Trim(DatalijstJ(3).ToString))
            ' In VB, comparing a String with Nothing using = compares it with "", so this branch
            ' catches empty fields that CBool("") would reject with InvalidCastException. Skipping
            ' the assignment leaves the column default False.
            If (Trim(DatalijstJ(4).ToString) = Nothing) Then
                'alles goed maar Alfabetisch is nog '' en dan wordt Nothing van gemaakt, en dan crasht het
            Else
                r(4) = CBool(Trim(DatalijstJ(4).ToString))
            End If
            ' Decimalen, StringFormat, Min and Max stay strings. An empty field is stored as ""
            ' rather than left as DBNull, so it still appears as an empty element in the XML.
            r(5) = Trim(DatalijstJ(5).ToString)
            r(6) = Trim(DatalijstJ(6).ToString)
            If (Trim(DatalijstJ(7).ToString) = Nothing) Then
                'alles goed maar Positief is nog '' en dan wordt Nothing van gemaakt, en dan crasht het
            Else
                r(7) = CBool(Trim(DatalijstJ(7).ToString))
            End If
            If (Trim(DatalijstJ(8).ToString) = Nothing) Then
                'alles goed maar Negatief is nog '' en dan wordt Nothing van gemaakt, en dan crasht het
            Else
                r(8) = CBool(Trim(DatalijstJ(8).ToString))
            End If

            ' Min is empty in every record here, and Max is set only for percentage, so most rows
            ' carry "" in both.
            r(9) = Trim(DatalijstJ(9).ToString)
            r(10) = Trim(DatalijstJ(10).ToString)

            ' Rows.Add checks each value against its column type; the flags are already Boolean,
            ' so nothing is converted here.
            Datatable.Rows.Add(r)
        Next

        Try
            ' Replaces any existing C:\Formaten.xml with data only and no schema. A failed write
            ' is caught and ignored, so callers get no sign of it.
            DatatypenDataset.WriteXml("C:\Formaten.xml", XmlWriteMode.IgnoreSchema)   'naar xml
        Catch ex As Exception

        End Try


    End Sub

End Module
End Namespace
