''' <summary>
''' Builds three lookup XML files from delimited text held in the code: countries, field data types,
''' and elements for one of two variants chosen by a flag. Each method follows the same path: split
''' the text on "~" into records, split each record on "|" into fields, trim the fields into a new
''' row of a one-table DataSet, then write that DataSet as schema-less XML to a fixed path on C:\.
''' The methods share no state and may be called in any order, and each one replaces only its own
''' file.
''' </summary>
Module InterneBeheerCode

    Dim PMdsXbrl As New DataSet

    Public Sub AanmakenXMLLandCodes()

        Dim strLandcodes As String
        ' Each record holds five fields in column order: Dutch name, English name, three-letter
        ' code, two-letter code and type. Greece uses "EL" as its two-letter code, and Northern
        ' Ireland has "XI" in both code fields.
        strLandcodes = "België|Belgium|BEL|BE|1~Bulgarije|Bulgaria|BGR|BG|1~Cyprus|Cyprus|CYP|CY|1~Denemarken|Denmark|DNK|DK|1~Duitsland|Germany|DEU|DE|1~Estland|Estonia|EST|EE|1~Finland|Finland|FIN|FI|1~Frankrijk|France|FRA|FR|1~Griekenland|Greece|GRC|EL|1~Hongarije|Hungary|HUN|HU|1~Ierland|Ireland|IRL|IE|1~Italië|Italy|ITA|IT|1~Kroatië|Croatia|HRV|HR|1~Letland|Latvia|LVA|LV|1~Litouwen|Lithuania|LTU|LT|1~Luxemburg|Luxembourg|LUX|LU|1~Malta|Malta|MLT|MT|1~Noord-Ierland|Northern Ireland|XI|XI|1~Oostenrijk|Austria|AUT|AT|1~Polen|Poland|POL|PL|1~Portugal|Portugal|PRT|PT|1~Roemenië|Romania|ROU|RO|1~Slovenië|Slovenia|SVN|SI|1~Slowakije|Slovakia|SVK|SK|1~Spanje|Spain|ESP|ES|1~Tsjechië|Czech Republic|CZE|CZ|1~Verenigd Koninkrijk|United Kingdom|GBR|GB|1~Zweden|Sweden|SWE|SE|1"

        Dim lijstLandcodes() As String
        Dim lijst2Landcodes() As String

        Dim dsLandcodes As New DataSet
        Dim dtLandcodes As New DataTable

        dsLandcodes.DataSetName = "Landen"
        dsLandcodes.Tables.Add("Land")

        dtLandcodes = dsLandcodes.Tables("Land")

        ' Columns added without a type are String columns.
        dtLandcodes.Columns.Add("Naam")
        dtLandcodes.Columns.Add("NaamENG")
        dtLandcodes.Columns.Add("Alpha3")
        dtLandcodes.Columns.Add("Alpha2")
        dtLandcodes.Columns.Add("Type")

        ' The text has no trailing "~", so every element is a full record. A trailing "~" would
        ' add an empty record, and reading its missing fields would throw
        ' IndexOutOfRangeException.
        lijstLandcodes = Split(strLandcodes, "~")

        For i As Integer = 0 To lijstLandcodes.GetLength(0) - 1

            lijst2Landcodes = Split(lijstLandcodes(i).ToString, "|")

            Dim drGemeenten As DataRow = dtLandcodes.NewRow
            ' Fields are mapped by position; a sixth field would be ignored.
            drGemeenten(0) = Trim(lijst2Landcodes(0).ToString)
            drGemeenten(1) = Trim(lijst2Landcodes(1).ToString)
            drGemeenten(2) = Trim(lijst2Landcodes(2).ToString)
            drGemeenten(3) = Trim(lijst2Landcodes(3).ToString)
            drGemeenten(4) = Trim(lijst2Landcodes(4).ToString)
            dtLandcodes.Rows.Add(drGemeenten)

        Next

        Try
            ' IgnoreSchema writes data only, so every value reads back as a string. DataSetName
            ' and table name become the root and row elements. A failed write is passed on to
            ' the caller.
            dsLandcodes.WriteXml("C:\Landen.xml", XmlWriteMode.IgnoreSchema)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Sub AanmakenXMLDataTypen()

        Dim strDataTypen As String
        ' Each record has eleven "|" fields mapped to columns by position, and an empty field
        ' means not set. For example, "nonNegativeInteger6F|N|6|1||||1|0||" gives Type N, Lengte
        ' "6", LengteVerplicht True, Positief True, Negatief False, and empty text in the
        ' remaining columns.
        strDataTypen = "aCAPITALstring4F|A|4|1|||||||~anstring4V|A|4|0|||||||~anstring5V|A|5|0|||||||~anstring10V|A|10|0|||||||~anstring11V|A|11|0|||||||~anstring12V|A|12|0|||||||~anstring14V|A|14|0|||||||~anstring17V|A|17|0|||||||~anstring20V|A|20|0|||||||~anstring24V|A|24|0|||||||~anstring25V|A|25|0|||||||~anstring30V|A|30|0|||||||~anstring35V|A|35|0|||||||~anstring200V|A|200|0|||||||~anstring2F|A|2|1|||||||~anstring8F|A|8|1|||||||~string|A|10000|0|||||||~MessageReferenceSupplierVAT|A|35|0|||||||~monetaryNoDecimals10V|N|10|0||||1|1||~monetaryNoDecimals4V|N|4|0||||1|1||~monetaryNoDecimals9V|N|9|0||||1|1||~nonNegativeInteger6F|N|6|1||||1|0||~nonNegativeInteger12F|N|12|1||||1|0||~nonNegativeInteger|N|13|0||||1|0||~nlzip|A|6|1|||||||~contact|A|3|1|||||||"

        Dim lijstDataTypen() As String
        Dim lijst2DataTypen() As String

        Dim dsDataTypen As New DataSet
        Dim dtDataTypen As New DataTable

        dsDataTypen.DataSetName = "DataTypen"
        dsDataTypen.Tables.Add("DataType")

        dtDataTypen = dsDataTypen.Tables("DataType")

        dtDataTypen.Columns.Add("ID")
        dtDataTypen.Columns.Add("Type")
        dtDataTypen.Columns.Add("Lengte")
        dtDataTypen.Columns.Add("LengteVerplicht")
        dtDataTypen.Columns.Add("Alfabetisch")
        dtDataTypen.Columns.Add("Decimalen")
        dtDataTypen.Columns.Add("StringFormat")
        dtDataTypen.Columns.Add("Positief")
        dtDataTypen.Columns.Add("Negatief")
        dtDataTypen.Columns.Add("Min")
        dtDataTypen.Columns.Add("Max")

        ' The four flag columns become Boolean with default False, so a flag whose field is left
        ' empty reads as False. All other columns are set to String explicitly.
        For Each col As DataColumn In dtDataTypen.Columns
            If col.ColumnName = "LengteVerplicht" Or col.ColumnName = "Alfabetisch" Or col.ColumnName = "Positief" Or col.ColumnName = "Negatief" Then
                col.DataType = GetType(Boolean)
                col.DefaultValue = False
            Else
                col.DataType = GetType(String)
            End If
        Next

        lijstDataTypen = Split(strDataTypen, "~")

        For i As Integer = 0 To lijstDataTypen.GetLength(0) - 1

            lijst2DataTypen = Split(lijstDataTypen(i).ToString, "|")

            Dim drGemeenten As DataRow = dtDataTypen.NewRow
            drGemeenten(0) = Trim(lijst2DataTypen(0).ToString)
            drGemeenten(1) = Trim(lijst2DataTypen(1).ToString)
            drGemeenten(2) = Trim(lijst2DataTypen(2).ToString)
            ' CBool turns "1" into True and "0" into False. This field has no empty check, so it
            ' must always hold convertible text, or CBool throws InvalidCastException.
            drGemeenten(3) = CBool(Trim(lijst2DataTypen(3).ToString))
            ' Empty flag fields are skipped, so the column default False stays in place.
            If Trim(lijst2DataTypen(4).ToString) <> "" Then
                drGemeenten(4) = CBool(Trim(lijst2DataTypen(4).ToString))
            End If
            drGemeenten(5) = Trim(lijst2DataTypen(5).ToString)
            drGemeenten(6) = Trim(lijst2DataTypen(6).ToString)
            If Trim(lijst2DataTypen(7).ToString) <> "" Then
                drGemeenten(7) = CBool(Trim(lijst2DataTypen(7).ToString))
            End If
            If Trim(lijst2DataTypen(8).ToString) <> "" Then
                drGemeenten(8) = CBool(Trim(lijst2DataTypen(8).ToString))
            End If
            drGemeenten(9) = Trim(lijst2DataTypen(9).ToString)
            drGemeenten(10) = Trim(lijst2DataTypen(10).ToString)
            dtDataTypen.Rows.Add(drGemeenten)

        Next

        Try
            ' Boolean columns are written as "true" or "false". The root element is DataTypen and
            ' each row element is DataType.
            dsDataTypen.WriteXml("C:\DataTypen.xml", XmlWriteMode.IgnoreSchema)
        Catch ex As Exception
            Throw
        End Try


    End Sub

    ''' <summary>
    ''' bICP chooses both the source text and the output file name.
    ''' </summary>
    Public Sub AanmakenXMLElementen(iJaar As Int32, bICP As Boolean)

        Dim strElementen As String

        If bICP Then
            strElementen = ""
        Else
            strElementen = ""

        End If


        Dim lijstElementen() As String
        Dim lijst2Elementen() As String

        Dim dsElementen As New DataSet
        Dim dtElementen As New DataTable

        dsElementen.DataSetName = "Elementen"
        dsElementen.Tables.Add("Element")

        dtElementen = dsElementen.Tables("Element")

        dtElementen.Columns.Add("ID")
        dtElementen.Columns.Add("DataType")
        dtElementen.Columns.Add("ElementType")
        dtElementen.Columns.Add("DefaultValue")
        dtElementen.Columns.Add("Omschrijving")

        lijstElementen = Split(strElementen, "~")

        ' Each record needs five fields: ID, DataType, ElementType, DefaultValue and Omschrijving.
        ' A shorter record throws before any file is written.
        For i As Integer = 0 To lijstElementen.GetLength(0) - 1

            lijst2Elementen = Split(lijstElementen(i).ToString, "|")

            Dim drGemeenten As DataRow = dtElementen.NewRow
            drGemeenten(0) = Trim(lijst2Elementen(0).ToString)
            drGemeenten(1) = Trim(lijst2Elementen(1).ToString)
            drGemeenten(2) = Trim(lijst2Elementen(2).ToString)
            drGemeenten(3) = Trim(lijst2Elementen(3).ToString)
            drGemeenten(4) = Trim(lijst2Elementen(4).ToString)
            dtElementen.Rows.Add(drGemeenten)

        Next

        ' As above, a failed write is passed on to the caller.
        Try
            ' The flag that chose the records also picks the file, so the two variants write to
            ' separate files.
            If bICP Then
                dsElementen.WriteXml("C:\ElementenICP.xml", XmlWriteMode.IgnoreSchema)
            Else
                dsElementen.WriteXml("C:\ElementenOB.xml", XmlWriteMode.IgnoreSchema)
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub


End Module
