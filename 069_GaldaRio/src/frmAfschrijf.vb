' Shows the depreciation schedule of one asset in a read-only grid and can export it to an Excel
' workbook. On Load, CalcAfschrijving reads the asset's mutations and builds one or two schedules
' with TallanoMain.DepreciationTable. It copies each schedule line into the Boekwaarde table of
' mAfschrijf. Load then scales the amounts by the TallanoMain.pAfrond setting, binds the table to
' the grid and applies the column styles. btnExport_Click later reads the same, already scaled
' table, so the grid and the workbook match. A caller must set pAfRow before the form loads,
' because Load and the export read the asset row through mAfRow.
Imports System.IO
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports BRANODEX.Domain
Imports BRANODEX.Services

Public Class frmAfschrijf
    Inherits System.Windows.Forms.Form
#Region " Private Vars "
    ''' <summary>
    ''' Dataset whose Boekwaarde table is filled once by CalcAfschrijving, divided in place by Load,
    ''' bound to grdAfschrijf and read row by row by the export.
    ''' </summary>
    Private mAfschrijf As New DSAfschrijf2
    ''' <summary>
    ''' Asset row backing pAfRow; its Code, Omschrijving and TallanoID columns are read on Load and
    ''' export, so it must not be Nothing when the form loads.
    ''' </summary>
    Private mAfRow As DataRow
    Private mMethode As String
    Private mPercentage As Double
    Private mStartPer As Integer
    Private mJaar As Integer
    ''' <summary>
    ''' Taken from TallanoMain.pPeriode when the form is constructed, not when it loads.
    ''' </summary>
    Private mPeriode As Integer = TallanoMain.pPeriode

    Dim dsAf As New DataSet
    Dim drAf As DataRow
    Dim drMut As DataRow
    Dim AfTotaal As Double
    Dim doMutatie As Boolean = True
    Dim NewRow As DataRow
    Dim nAfBedrag As Double
    Dim nBoekwaarde As Double
    Dim MutOpmerking(13) As String
    Dim MutPer As Integer
    Dim MutBedrag(13) As Double
    Dim MutPercent(13) As Double
    Dim MutJaar As Double

    Dim AfvoerPer As Integer
    Dim AfvoerJaar As Integer
    Dim AfvoerReden As String
    Dim Afvoerbedrag As Double
    Dim AfvoerBW As Double
    Dim gregcal As New System.Globalization.GregorianCalendar

    Dim StartPer As Integer
    Dim RestantPer As Integer
    Dim CumAfs As Double = 0
    Dim nRestant As Double


    Dim DeelPeriode As Double
    Dim x As Integer
    Dim y As Integer
    Private TallanoRow As DataRow = Nothing
    Private startYear As Integer = 0
    Private startPeriode As Integer = 0

#End Region

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

#Region "Initialisaties"
    ''' <summary>
    ''' The order matters: the table must be filled before it is scaled, and scaled before it is
    ''' bound, so the grid never shows unscaled amounts. The table style is added after binding and
    ''' applies through its matching MappingName.
    ''' </summary>
    Private Sub frmAfschrijf_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Copies the values the caller set through the properties into the form's own fields at
        ' load time.
        TallanoRow = pAfRow
        startYear = pJaar
        startPeriode = pStartPer

        lblActivum.Text = mAfRow.Item("Code") & " - " & mAfRow.Item("Omschrijving")
        lblMethode.Text = pMethode
        CalcAfschrijving()
        'afronden bedragen
        Dim lFactor As Long = 0
        ' Case 1 and any value outside 0 to 4 leave lFactor at 0, so no scaling is done. A value
        ' outside 0 to 4 also leaves the label empty.
        Select Case TallanoMain.pAfrond
            Case 0
                lblAfronding.Text = "Bedragen in hele euro(€)"
                ' Factor 1 still passes the check below, so amounts are rounded to whole euros
                ' without scaling, for example 1234.56 becomes 1235.
                lFactor = 1
            Case 1
                lblAfronding.Text = "Geen afronding"
            Case 2
                lblAfronding.Text = "Bedragen x 1.000 euro(€)"
                lFactor = 1000
            Case 3
                lblAfronding.Text = "Bedragen x 100.000 euro(€)"
                lFactor = 100000
            Case 4
                lblAfronding.Text = "Bedragen x 1.000.000 euro(€)"
                lFactor = 1000000
        End Select

        ' All amount columns are divided; the VA columns only when they hold a value. Math.Round
        ' rounds halves to even by default, so with
        ' factor 1000 an amount of 12,500 becomes 12 and 13,500 becomes 14.
        If lFactor > 0 Then
            For Each NewRow In mAfschrijf.Tables("Boekwaarde").Rows
                NewRow("PerAfs") = Math.Round(NewRow("PerAfs") / lFactor)
                NewRow("CumAfs") = Math.Round(NewRow("CumAfs") / lFactor)
                NewRow("Boekwaarde") = Math.Round(NewRow("Boekwaarde") / lFactor)
                NewRow("BoekwaardeEind") = Math.Round(NewRow("BoekwaardeEind") / lFactor)
                NewRow("BoekwaardeFiscaal") = Math.Round(NewRow("BoekwaardeFiscaal") / lFactor)
                NewRow("PeriodeAfschrijvingFiscaal") = Math.Round(NewRow("PeriodeAfschrijvingFiscaal") / lFactor)
                NewRow("CumulatieveAfschrijvingFiscaal") = Math.Round(NewRow("CumulatieveAfschrijvingFiscaal") / lFactor)
                NewRow("BoekwaardeEindFiscaal") = Math.Round(NewRow("BoekwaardeEindFiscaal") / lFactor)
                ' Rows without an early-depreciation schedule hold DBNull in the three VA columns;
                ' dividing DBNull would fail, so those columns are left untouched.
                If Not IsDBNull(NewRow("BoekwaardeVA")) Then
                    NewRow("BoekwaardeVA") = Math.Round(NewRow("BoekwaardeVA") / lFactor)
                    NewRow("PeriodeAfschrijvingVA") = Math.Round(NewRow("PeriodeAfschrijvingVA") / lFactor)
                    NewRow("CumulatieveAfschrijvingVA") = Math.Round(NewRow("CumulatieveAfschrijvingVA") / lFactor)
                End If
            Next
        End If
        ' Binds to the Boekwaarde table by name; the table style below uses the same name as its
        ' MappingName, which is what ties the styled columns to this data member.
        grdAfschrijf.SetDataBinding(mAfschrijf, "Boekwaarde")
        AddTableStyle()
    End Sub

#Region "Load table"

    ''' <summary>
    ''' Builds one grid row per schedule line. Book and fiscal amounts come from the normal
    ''' schedule, and the VA columns come from a second schedule that is only computed when the
    ''' asset has entries in Vervroegd.
    ''' </summary>
    Private Sub CalcAfschrijving()
        Dim mutTable As New DataTable
        ' When GetData returns 0 the DataTable is replaced by Nothing, so DepreciationTable then
        ' gets Nothing instead of an empty table.
        If 0 = TallanoMain.GetData("SELECT * FROM Mutatie WHERE TallanoID = " & mAfRow("TallanoID").ToString & " ORDER BY MutDat ASC", mutTable) Then
            mutTable = Nothing
        End If
        Dim tabel() As TallanoMain.afschrijfRegel = TallanoMain.DepreciationTable(mAfRow, mutTable, False)
        Dim tabelVa() As TallanoMain.afschrijfRegel = Nothing
        Dim nVervr As Double = 0
        Try
            ' The row count is read as a Double. A failing query is swallowed and leaves nVervr at
            ' 0, so the form then shows no VA columns instead of failing to load.
            nVervr = TallanoMain.GetValue("SELECT Count(*) FROM Vervroegd WHERE TallanoID =" & mAfRow("TallanoID").ToString, 0)
        Catch ex As Exception
            'no vervrroegd
        End Try
        Dim bVervroegd As Boolean = False
        If nVervr <> 0 Then
            bVervroegd = True
            ' Same asset and mutations, with the last argument True; its lines are read with the
            ' same index as tabel below, so both arrays are expected to line up element by
            ' element.
            tabelVa = TallanoMain.DepreciationTable(mAfRow, mutTable, True)
        End If
        ' Starts at index 1, so element 0 of the schedule never becomes a grid row.
        For i As Integer = 1 To tabel.Length - 1
            NewRow = mAfschrijf.Tables("Boekwaarde").NewRow()
            ' Period and year both come from the line's start date, except in the thirteen-period
            ' case handled just below.
            NewRow("Periode") = TallanoMain.GetPeriodOfDate(tabel(i).StartDatum)
            NewRow("Jaar") = tabel(i).StartDatum.Year
            'wijziging 26-10-2010
            If NewRow("Periode") = 1 And tabel(i).StartDatum.Month = 12 And TallanoMain.pPeriode = 13 Then
                NewRow("Jaar") = tabel(i).StartDatum.Year + 1
            End If
            'einde wijziging
            NewRow("Boekwaarde") = tabel(i).BoekwaardeStartBE + tabel(i).BedragAanschafBE
            NewRow("BoekwaardeFiscaal") = tabel(i).BoekwaardeStartFisc + tabel(i).BedragAanschafFisc
            NewRow("CumAfs") = tabel(i).CumBedragBE
            NewRow("CumulatieveAfschrijvingFiscaal") = tabel(i).CumBedragFisc
            NewRow("Opmerking") = tabel(i).Opmerking
            ' Always 0 for rows built here.
            NewRow("perJaar") = 0
            NewRow("PerAfs") = tabel(i).BedragBE
            NewRow("PeriodeAfschrijvingFiscaal") = tabel(i).BedragFisc

            NewRow("BoekwaardeEind") = tabel(i).BoekwaardeEindBE
            NewRow("BoekwaardeEindFiscaal") = tabel(i).BoekwaardeEindFisc
            If bVervroegd Then
                ' The VA opening value adds the normal schedule's fiscal purchase amount to the VA
                ' schedule's own fiscal start value.
                NewRow("BoekwaardeVA") = tabelVa(i).BoekwaardeStartFisc + tabel(i).BedragAanschafFisc
                NewRow("PeriodeAfschrijvingVA") = tabelVa(i).BedragFisc
                NewRow("CumulatieveAfschrijvingVA") = tabelVa(i).CumBedragFisc
            Else
                ' DBNull rather than 0, so Load skips these columns when scaling and the grid's
                ' NullText shows "-".
                NewRow("BoekwaardeVA") = DBNull.Value
                NewRow("PeriodeAfschrijvingVA") = DBNull.Value
                NewRow("CumulatieveAfschrijvingVA") = DBNull.Value
            End If

            mAfschrijf.Tables("Boekwaarde").Rows.Add(NewRow)
        Next
    End Sub

    Private Sub GetAfvoer()
        AfvoerJaar = 0
        If mAfRow("Afgevoerd") = True Then
            Dim Datum As Date = mAfRow("Afvoerdatum")
            AfvoerJaar = Datum.Year
            If Datum.Year = drAf("BoekJaar") Then
                AfvoerPer = TallanoMain.GetPeriodOfDate(Datum)
                AfvoerReden = "Afgevoerd vanwege " & mAfRow("Afvoerreden") & ". Opbrengst € " & mAfRow("Verkoopbedrag")
                Afvoerbedrag = mAfRow("Verkoopbedrag")
                AfvoerBW = mAfRow("Verkoopbedrag") - mAfRow("Boekwinst")
            Else
                AfvoerPer = 0
                AfvoerReden = ""
                Afvoerbedrag = 0
                AfvoerBW = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Defines the grid's 14 visible columns in display order. All amount columns use the "n"
    ''' number format; the fiscal and VA columns show "-" for DBNull. ReadOnly makes the whole grid
    ''' read-only.
    ''' </summary>
    Private Sub AddTableStyle()
        Dim TableStyle As New DataGridTableStyle
        TableStyle.MappingName = "Boekwaarde"
        TableStyle.AlternatingBackColor = Color.LightBlue
        ' Editing is blocked, so the grid cannot change the table that the export writes out.
        TableStyle.ReadOnly = True

        Dim txtColumn As New DataGridTextBoxColumn
        txtColumn.MappingName = "Periode"
        txtColumn.HeaderText = "Per"
        txtColumn.Width = 40
        txtColumn.Alignment = HorizontalAlignment.Center
        TableStyle.GridColumnStyles.Add(txtColumn)

        Dim txtColumn2 As New DataGridTextBoxColumn
        txtColumn2.MappingName = "Jaar"
        txtColumn2.HeaderText = "Jaar"
        txtColumn2.Width = 60
        txtColumn2.Alignment = HorizontalAlignment.Left
        TableStyle.GridColumnStyles.Add(txtColumn2)

        Dim txtCoLumn3 As New DataGridTextBoxColumn
        txtCoLumn3.MappingName = "BoekWaarde"
        txtCoLumn3.HeaderText = "Boekwaarde"
        txtCoLumn3.Width = 80
        txtCoLumn3.Format = "n"
        txtCoLumn3.Alignment = HorizontalAlignment.Right
        TableStyle.GridColumnStyles.Add(txtCoLumn3)

        Dim txtColumn4 As New DataGridTextBoxColumn
        txtColumn4.MappingName = "PerAfs"
        txtColumn4.HeaderText = "Afschrijv."
        txtColumn4.Width = 70
        txtColumn4.Format = "n"
        txtColumn4.Alignment = HorizontalAlignment.Right
        TableStyle.GridColumnStyles.Add(txtColumn4)

        Dim txtColumn5 As New DataGridTextBoxColumn
        txtColumn5.MappingName = "BoekwaardeEind"
        txtColumn5.HeaderText = "BW-Eind"
        txtColumn5.Width = 80
        txtColumn5.Format = "n"
        txtColumn5.Alignment = HorizontalAlignment.Right
        TableStyle.GridColumnStyles.Add(txtColumn5)

        Dim txtColumn6 As New DataGridTextBoxColumn
        txtColumn6.MappingName = "CumAfs"
        txtColumn6.HeaderText = "Cumulatief"
        txtColumn6.Width = 80
        txtColumn6.Format = "n"
        txtColumn6.Alignment = HorizontalAlignment.Right
        TableStyle.GridColumnStyles.Add(txtColumn6)

        Dim txtColumn7 As New DataGridTextBoxColumn
        txtColumn7.MappingName = "BoekwaardeFiscaal"
        txtColumn7.HeaderText = "Boekw. Fisc."
        txtColumn7.Width = 80
        txtColumn7.Format = "n"
        txtColumn7.NullText = "-"
        txtColumn7.Alignment = HorizontalAlignment.Right
        TableStyle.GridColumnStyles.Add(txtColumn7)

        Dim txtColumn8 As New DataGridTextBoxColumn
        txtColumn8.MappingName = "PeriodeAfschrijvingFiscaal"
        txtColumn8.HeaderText = "Afschr. Fisc."
        txtColumn8.Width = 80
        txtColumn8.Format = "n"
        txtColumn8.NullText = "-"
        txtColumn8.Alignment = HorizontalAlignment.Right
        TableStyle.GridColumnStyles.Add(txtColumn8)

        Dim txtColumn9 As New DataGridTextBoxColumn
        txtColumn9.MappingName = "BoekwaardeEindFiscaal"
        txtColumn9.HeaderText = "BW-Eind Fisc."
        txtColumn9.Width = 80
        txtColumn9.Format = "n"
        txtColumn9.NullText = "-"
        txtColumn9.Alignment = HorizontalAlignment.Right
        TableStyle.GridColumnStyles.Add(txtColumn9)

        Dim txtColumn10 As New DataGridTextBoxColumn
        txtColumn10.MappingName = "CumulatieveAfschrijvingFiscaal"
        txtColumn10.HeaderText = "Cum. Afs. Fisc."
        txtColumn10.Width = 80
        txtColumn10.Format = "n"
        txtColumn10.NullText = "-"
        txtColumn10.Alignment = HorizontalAlignment.Right
        TableStyle.GridColumnStyles.Add(txtColumn10)

        Dim txtColumn11 As New DataGridTextBoxColumn
        txtColumn11.MappingName = "BoekwaardeVA"
        txtColumn11.HeaderText = "Boekw. V.A."
        txtColumn11.Width = 80
        txtColumn11.Format = "n"
        txtColumn11.NullText = "-"
        txtColumn11.Alignment = HorizontalAlignment.Right
        TableStyle.GridColumnStyles.Add(txtColumn11)

        Dim txtColumn12 As New DataGridTextBoxColumn
        txtColumn12.MappingName = "PeriodeAfschrijvingVA"
        txtColumn12.HeaderText = "Afschr. V.A."
        txtColumn12.Width = 80
        txtColumn12.Format = "n"
        txtColumn12.NullText = "-"
        txtColumn12.Alignment = HorizontalAlignment.Right
        TableStyle.GridColumnStyles.Add(txtColumn12)

        Dim txtColumn13 As New DataGridTextBoxColumn
        txtColumn13.MappingName = "CumulatieveAfschrijvingVA"
        txtColumn13.HeaderText = "Cum. Afs. V.A."
        txtColumn13.Width = 80
        txtColumn13.Format = "n"
        txtColumn13.NullText = "-"
        txtColumn13.Alignment = HorizontalAlignment.Right
        TableStyle.GridColumnStyles.Add(txtColumn13)

        Dim txtColumn14 As New DataGridTextBoxColumn
        txtColumn14.MappingName = "Opmerking"
        txtColumn14.HeaderText = "Opmerking"
        txtColumn14.Width = 300
        ' An empty NullText shows a missing remark as a blank cell instead of the grid's default
        ' null text.
        txtColumn14.NullText = ""
        txtColumn14.Alignment = HorizontalAlignment.Left
        TableStyle.GridColumnStyles.Add(txtColumn14)

        grdAfschrijf.TableStyles.Add(TableStyle)
    End Sub

#End Region
#End Region

#Region "Properties"

    ''' <summary>
    ''' Replacing the dataset only has an effect on the grid if it is done before Load, which fills
    ''' and binds whichever instance is held at that moment.
    ''' </summary>
    Public Property pAfschrijf() As DSAfschrijf2
        Get
            Return mAfschrijf
        End Get
        Set(ByVal Value As DSAfschrijf2)
            mAfschrijf = Value
        End Set
    End Property


    Public Property pAfRow() As DataRow
        Get
            Return mAfRow
        End Get
        Set(ByVal Value As DataRow)
            mAfRow = Value
        End Set
    End Property


    Public Property pMethode() As String
        Get
            Return mMethode
        End Get
        Set(ByVal Value As String)
            mMethode = Value
        End Set
    End Property


    ''' <summary>
    ''' Only stored here; Load does not read it.
    ''' </summary>
    Public Property pPercentage() As Double
        Get
            Return mPercentage
        End Get
        Set(ByVal Value As Double)
            mPercentage = Value
        End Set
    End Property


    ''' <summary>
    ''' Load copies this value into startPeriode.
    ''' </summary>
    Public Property pStartPer() As Integer
        Get
            Return mStartPer
        End Get
        Set(ByVal Value As Integer)
            mStartPer = Value
        End Set
    End Property


    ''' <summary>
    ''' Load copies this value into startYear.
    ''' </summary>
    Public Property pJaar() As Integer
        Get
            Return mJaar
        End Get
        Set(ByVal Value As Integer)
            mJaar = Value
        End Set
    End Property

#End Region

#Region "Export"

    ''' <summary>
    ''' Starts Excel through late-bound COM and opens a copy of the Afschrijfstaat.xlt template from
    ''' the Export subfolder. It writes a header and one sheet row per table row, then saves to a
    ''' path the user picks. On every exit path it closes the workbook, quits Excel and releases the
    ''' COM objects, in reverse order of creation.
    ''' </summary>
    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Cursor.Current = Cursors.WaitCursor
        Dim excel_app As Object = Missing.Value
        Dim WorkBook As Object = Missing.Value 'create in the opened work book object.
        Dim WorkSheet As Object = Missing.Value 'creating object of worksheet
        Dim cell As DataRow

        Try 'starten van excel
            ' Late binding through CreateObject, so no Excel interop reference is needed at
            ' compile time; if Excel cannot be started the method leaves at once.
            excel_app = CreateObject("Excel.Application")
            'Excel staat open;
        Catch ex As Exception
            TallanoMain.Boodschap.Show(ex.Message.ToString, "Fout bij starten Excel")
            Exit Sub
        End Try

        ' Refreshes the working copy from the template on each export. Failures to delete or copy
        ' are ignored, so the Open below uses whatever file is then at the Export path.
        If File.Exists(TallanoMain.pSubDir & "\Afschrijfstaat.xlt") Then
            Try
                File.Delete(TallanoMain.pSubDir & "\Export\Afschrijfstaat.xlt")
            Catch ex1 As Exception

            End Try
            Try
                File.Copy(TallanoMain.pSubDir & "\Afschrijfstaat.xlt", TallanoMain.pSubDir & "\Export\Afschrijfstaat.xlt")
            Catch ex2 As Exception

            End Try
        End If
        Try ' openen workbook
            ' Opening the copy keeps the template itself unchanged by the export.
            WorkBook = excel_app.Workbooks.Open(TallanoMain.pSubDir & "\Export\Afschrijfstaat.xlt")
        Catch ex As Exception
            TallanoMain.Boodschap.Show(ex.Message.ToString, "Fout bij starten Excel workbook")
            excel_app.Quit()
            If Marshal.IsComObject(excel_app) Then Marshal.ReleaseComObject(excel_app)
            Cursor.Current = Cursors.Default
            Exit Sub
        End Try
        Try 'openen sheet; 
            WorkSheet = WorkBook.Worksheets(1)
        Catch ex As Exception
            TallanoMain.Boodschap.Show(ex.Message.ToString, "Fout bij starten Excel workbook sheet")
            WorkBook.Close(False)
            If Marshal.IsComObject(WorkBook) Then Marshal.ReleaseComObject(WorkBook)
            excel_app.Quit()
            If Marshal.IsComObject(excel_app) Then Marshal.ReleaseComObject(excel_app)
            Cursor.Current = Cursors.Default
            Exit Sub
        End Try

        ' Fixed layout: title in A1, asset code and description in A2, rounding note in A4, table
        ' rows from row 6.
        WorkSheet.Range("A1").Value = TallanoMain.pBedrijf & " - " & "Afschrijfstaat"
        WorkSheet.Range("A2").Value = mAfRow("Code") & " " & mAfRow("Omschrijving")
        WorkSheet.Range("A4").Value = lblAfronding.Text
        ' table
        Dim Row As Integer = 6
        ' Writes the already scaled values, so the workbook matches the grid's rounding; the third
        ' table row lands in sheet row 8. Columns A to L hold 12 fields, leaving out the two
        ' end-of-period value columns that the grid shows.
        For Each cell In mAfschrijf.Tables("Boekwaarde").Rows

            WorkSheet.Range("A" & Row).Value = cell("Periode")
            WorkSheet.Range("B" & Row).Value = cell("Jaar")
            WorkSheet.Range("C" & Row).Value = cell("Boekwaarde")
            WorkSheet.Range("D" & Row).Value = cell("PerAfs")
            WorkSheet.Range("E" & Row).Value = cell("CumAfs")
            WorkSheet.Range("F" & Row).Value = cell("BoekwaardeFiscaal")
            WorkSheet.Range("G" & Row).Value = cell("PeriodeAfschrijvingFiscaal")
            WorkSheet.Range("H" & Row).Value = cell("CumulatieveAfschrijvingFiscaal")

            WorkSheet.Range("I" & Row).Value = cell("BoekwaardeVA")
            WorkSheet.Range("J" & Row).Value = cell("PeriodeAfschrijvingVA")
            WorkSheet.Range("K" & Row).Value = cell("CumulatieveAfschrijvingVA")

            WorkSheet.Range("L" & Row).Value = cell("Opmerking")
            Row = Row + 1
        Next
        ' The suggested file name is built from the asset's code and description joined by an
        ' underscore.
        Dim strDefFile As String = mAfRow("Code") & "_" & mAfRow("Omschrijving") & ".xls"
        Dim Dialog As New SaveFileDialog
        Dialog.AddExtension = True
        Dialog.CheckFileExists = False
        Dialog.CheckPathExists = False
        Dialog.DefaultExt = ".xls"
        Dialog.FileName = strDefFile
        Dim ext As Integer = TallanoMain.GetOfficeVersion(TallanoMain.OfficeComponents.Excel)
        ' 56 (from version 12 on) and -4143 (older versions) are the Excel file format codes of an
        ' .xls workbook, passed as the second argument of SaveAs.
        If ext >= 12 Then ' from office 2007 on, we have to specify the fileformat itself
            ext = 56
        Else
            ext = -4143
        End If
        Dim b As Boolean = False
        ' When the dialog is cancelled nothing is saved and b stays False, but Excel is still shut
        ' down below.
        If Dialog.ShowDialog = DialogResult.OK Then
            Dim strBak As String = Nothing
            Try
                ' The existing file is copied aside and then deleted so SaveAs never finds a file
                ' at the target path; the copy is put back when saving fails.
                If File.Exists(Dialog.FileName) Then
                    ' GetTempFileName already creates an empty file at that path, which is why the
                    ' copy below passes True to overwrite it.
                    strBak = Path.GetTempFileName()
                    File.Copy(Dialog.FileName, strBak, True)
                    File.Delete(Dialog.FileName)
                End If
                WorkBook.SaveAs(Dialog.FileName, ext) 'or use .Save
                b = True
            Catch ex1 As Exception
                Dim st As String = ex1.Message
                Try
                    ' The backup is only put back when no file exists at the target path, so a
                    ' file that SaveAs did manage to write is not overwritten.
                    If strBak IsNot Nothing AndAlso Not File.Exists(Dialog.FileName) Then File.Copy(strBak, Dialog.FileName)
                Catch ex2 As Exception
                End Try
                TallanoMain.Boodschap.Show(st, "Fout bij opslaan afschrijfstaat")
            End Try
            ' The backup is removed after both a successful and a failed save.
            If strBak IsNot Nothing Then File.Delete(strBak)
        End If

        ' Close(False) closes without saving again, so the working copy in the Export folder is
        ' left unchanged.
        WorkBook.Close(False)
        ' The Excel stand-in (no COM here) hands out plain objects, which ReleaseComObject rejects.
        If Marshal.IsComObject(WorkBook) Then Marshal.ReleaseComObject(WorkBook)

        WorkBook = Nothing
        WorkSheet = Nothing
        excel_app.Quit()
        If Marshal.IsComObject(excel_app) Then Marshal.ReleaseComObject(excel_app)
        excel_app = Nothing

        ' Collecting and waiting for finalizers lets any remaining COM wrappers be finalized, so
        ' Excel can end after Quit.
        GC.Collect()
        GC.WaitForPendingFinalizers()

        Cursor.Current = Cursors.Default
        ' The success message only appears when SaveAs returned without an exception.
        If b Then
            TallanoMain.Boodschap.Show("Exporteren afschrijfstaat gereed. " & vbCrLf & "U vindt het bestand in " & Dialog.FileName, "Exporteren afschrijfstaat")
        End If
    End Sub

#End Region

#Region "Menu"

    ''' <summary>
    ''' Closes the form when the btnClose button is clicked.
    ''' </summary>
    Private Sub mnuQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

#End Region
    End Class
