Imports BRANODEX.Configuration

''' <summary>
''' Checks and maintains the SQL Server database through two routes: raw OdbcConnection objects
''' built from the registry-derived SGetODBCConnectionString, and BRANODEX.DataBase objects built
''' from ConfigService.Current.OdbcConnectionString. Almost every member catches its own exceptions
''' and falls back to "", 0 or False, so callers cannot tell an absent value from a failed lookup.
''' Several members also write results into shared Application.pub_* fields rather than returning
''' them.
''' </summary>
Public Class ClsCheckDB

    ''' <summary>
    ''' Helper instance used by ConvertDBnaar9 and ConvertDBnaar10 to pump the message loop and to
    ''' show the error and confirmation boxes.
    ''' </summary>
    Private PMmisc As New BRANODEX.Miscelaneous

    ''' <summary>
    ''' Rebuilds the ODBC connection string from the registry on every read, so each raw-ODBC member
    ''' below picks up registry changes on its next call. It uses the Server, Database, Trusted, UID
    ''' and PWD values of the Data subkey.
    ''' </summary>
    Public ReadOnly Property SGetODBCConnectionString() As String
        Get
            'Deze sub is ontleend aan Sub PMConStringRecord in class MODsql
            Dim sPMReccordSubKey As String = "Software\\WelraLor\PM-Record\Data"
            ' Stays Nothing when the subkey does not exist, because OpenSubKey returns Nothing for
            ' a missing key; the GetValue call that follows then throws and control lands in the
            ' catch.
            Dim PMReccordSubKey As Microsoft.Win32.RegistryKey = Nothing
            ' These defaults survive when a value is missing, because Convert.ToString(Nothing)
            ' gives an empty string; a missing Server therefore yields a segment such as
            ' "Server=;".
            Dim sServer As String = ""
            Dim sDatabase As String = ""
            Dim sTrusted As String = ""
            Dim suid As String = ""
            Dim spwd As String = ""

            Try
                'registersleutels aanmaken
                Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\\WelraLor", True)
                ' The key is opened writable because RegKeyLevel may be written just below;
                ' without write access to HKLM, OpenSubKey throws and the catch ends the getter
                ' before any string is built.
                PMReccordSubKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(sPMReccordSubKey, True)

                ' RegKeyLevel is always read from the HKLM copy of the subkey and decides which
                ' hive supplies the connection values; a missing value comes back as the ""
                ' default.
                Dim st As String = CType(PMReccordSubKey.GetValue("RegKeyLevel", ""), String)
                If String.IsNullOrEmpty(st) Then
                    ' On first use the HKLM marker is written, so later reads skip straight to the
                    ' HKLM values without taking this branch again.
                    PMReccordSubKey.SetValue("RegKeyLevel", "HKEY_LOCAL_MACHINE")
                    st = "HKEY_LOCAL_MACHINE"
                Else
                    'HKLM/HKcU is kennelijk al bekend
                End If
                ' Any stored value other than exactly HKEY_LOCAL_MACHINE switches the rest of the
                ' read to the same subkey under HKEY_CURRENT_USER.
                If st <> "HKEY_LOCAL_MACHINE" Then
                    Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\\WelraLor", True)
                    ' When the current-user subkey is missing, this becomes Nothing and the next
                    ' GetValue throws into the catch.
                    PMReccordSubKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(sPMReccordSubKey, True)
                End If

                sServer = Convert.ToString(PMReccordSubKey.GetValue("Server"))
                sDatabase = Convert.ToString(PMReccordSubKey.GetValue("Database"))
                sTrusted = Convert.ToString(PMReccordSubKey.GetValue("Trusted"))
                ' Lowercased here and uppercased in the test below, so "Yes", "YES" and "yes" all
                ' select a trusted connection; an empty or any other value selects SQL
                ' authentication.
                sTrusted = sTrusted.ToLower
                suid = Convert.ToString(PMReccordSubKey.GetValue("UID"))
                spwd = Convert.ToString(PMReccordSubKey.GetValue("PWD"))

            Catch ex As Exception
                Return False
            End Try

            'De sub PMConStringRecord is ontleend aan Application.pub_sODBCconnectionString
            Dim sODBCconnectionString As String = ""
            ' Example: Server=SRV1, Database=PMDB, Trusted=yes gives "Driver={SQL
            ' Server};Server=SRV1;Trusted_Connection=Yes;Database=PMDB;", with UID and PWD left
            ' out.
            If sTrusted.ToUpper = "YES" Then
                sODBCconnectionString = "Driver={SQL Server};Server=" & sServer & _
                        ";Trusted_Connection=Yes;" & _
                        "Database=" & sDatabase & ";"

            Else
                ' Example: with Trusted empty and UID u, PWD p, the result is "Driver={SQL
                ' Server};Server=SRV1;Trusted_Connection=No;Database=PMDB;UID=u;PWD=p;", with the
                ' values inserted exactly as stored.
                sODBCconnectionString = "Driver={SQL Server};Server=" & sServer & _
                        ";Trusted_Connection=No;" & _
                        "Database=" & sDatabase & ";UID=" & suid & ";PWD=" & spwd & ";"
            End If

            Return sODBCconnectionString

        End Get
    End Property

    '*************************************************************************
    Public ReadOnly Property SCheck_PM_DB() As String

        Get
            'Deze locale funtie dient om te bekijken of het Uitgangssdatabasebestand en het regsitry
            'padpassen correct hebben gewerkt om de PM-database op de server te wijzen
            'Deze sub is ontleend aan Sub PMConStringRecord in class MODsql
            Dim sPMReccordSubKey As String = "Software\\WelraLor\PM-Record\Data"
            ' Resolves the hive with the same RegKeyLevel rules as SGetODBCConnectionString but
            ' reads only the Database value. It returns "" both when that value is unset and when
            ' any registry step fails.
            Dim PMReccordSubKey As Microsoft.Win32.RegistryKey = Nothing
            Dim sPMDatabase As String = ""

            Try
                'registersleutels aanmaken
                Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\\WelraLor", True)
                PMReccordSubKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(sPMReccordSubKey, True)

                Dim st As String = CType(PMReccordSubKey.GetValue("RegKeyLevel", ""), String)
                If String.IsNullOrEmpty(st) Then
                    PMReccordSubKey.SetValue("RegKeyLevel", "HKEY_LOCAL_MACHINE")
                    st = "HKEY_LOCAL_MACHINE"
                Else
                    'HKLM/HKcU is kennelijk al bekend
                End If
                ' As above, any marker other than HKEY_LOCAL_MACHINE moves the Database read to
                ' HKEY_CURRENT_USER.
                If st <> "HKEY_LOCAL_MACHINE" Then
                    Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\\WelraLor", True)
                    PMReccordSubKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(sPMReccordSubKey, True)
                End If

                sPMDatabase = Convert.ToString(PMReccordSubKey.GetValue("Database"))

            Catch ex As Exception
                Return ""
            End Try
            Return sPMDatabase

        End Get
    End Property
    '*************************************************************************
    Public ReadOnly Property IsODBCconnectionPossible() As Boolean

        Get

            ' Tests reachability by opening and immediately closing a connection; a malformed
            ' string, an unreachable server or a rejected login all surface as an exception and
            ' give False.
            Try

                ' Reading SGetODBCConnectionString here re-reads the registry, so the test always
                ' uses the current stored settings.
                Dim PMdbArchiefSQLcon As New System.Data.Odbc.OdbcConnection(SGetODBCConnectionString)

                PMdbArchiefSQLcon.Open()
                PMdbArchiefSQLcon.Close()

                Return True


            Catch ex As Exception

                Return False

            End Try

        End Get

    End Property
    '*************************************************************************************************************
    Public Function ExecSQL_WithExtendedTimeOut(query As String) As Integer


        ' The result is the row count from ExecuteNonQuery, or 0 whenever opening or executing
        ' fails, so 0 means either no rows were changed or the statement failed.
        Dim RowsAffected As Integer = 0
        Dim PMdbArchiefSQLcon As System.Data.Odbc.OdbcConnection
        Try
            'use your connection string here
            PMdbArchiefSQLcon = New System.Data.Odbc.OdbcConnection(SGetODBCConnectionString)
            Dim cmd = New System.Data.Odbc.OdbcCommand(query)
            ' 400 seconds instead of the ADO.NET default of 30, so long-running statements are not
            ' cut off by the command timeout.
            cmd.CommandTimeout = 400
            cmd.Connection = PMdbArchiefSQLcon
            ' Open sits outside the inner try; an open failure jumps to the outer catch and leaves
            ' RowsAffected at 0.
            PMdbArchiefSQLcon.Open()

            Try
                ' The inner catches keep execution inside the outer try, so the Close below still
                ' runs after a failed statement.
                RowsAffected = cmd.ExecuteNonQuery

            Catch sqlEx As System.Data.Odbc.OdbcException
                RowsAffected = 0

            Catch ex As Exception
                RowsAffected = 0


            End Try

            PMdbArchiefSQLcon.Close()

        Catch ex As Exception



        End Try

        Return RowsAffected

    End Function
    '*************************************************************************
    'Haal de serverversie op
    Public Sub getSQLServerVersion()

        Try

            ' Stores the server version string in the shared Application.pub_sSQLServerVersion; on
            ' any failure that field keeps whatever it held before.
            Dim PMdbArchiefSQLcon As New System.Data.Odbc.OdbcConnection(SGetODBCConnectionString)
            PMdbArchiefSQLcon.Open()
            Application.pub_sSQLServerVersion = PMdbArchiefSQLcon.ServerVersion
            PMdbArchiefSQLcon.Close()


        Catch ex As Exception

        End Try
    End Sub
    '*************************************************************************
    Public ReadOnly Property SGet_ServerInstellingenPad_uitDB() As String
        Get

            'Doel: Bekijk of de tabel bestaat en probeer de waarde van de 'ServerInstellingenPad' parameter uit tblInstellingen te halen
            Dim sServerInstellingenPad As String

            ' The outer try guards opening the connection and the inner try guards the query, so a
            ' failed query still reaches the Close at the end. The result is "" for no row, an
            ' empty or NULL value, or any error.
            Try
                Dim PMdbArchiefSQLcon As New System.Data.Odbc.OdbcConnection(SGetODBCConnectionString)
                PMdbArchiefSQLcon.Open()

                Try

                    ' Reads the Waarde column of the tblInstellingen row whose Naam is
                    ' ServerInstellingenPad, through the registry-derived connection.
                    Dim sqlselect As String = " SELECT * FROM tblInstellingen WHERE Naam='ServerInstellingenPad'"
                    Dim sqlcmd As New System.Data.Odbc.OdbcCommand(sqlselect, PMdbArchiefSQLcon)
                    Dim ODBCReader As System.Data.Odbc.OdbcDataReader = sqlcmd.ExecuteReader()

                    If ODBCReader.HasRows Then
                        ' Only the first returned row is read; further rows with the same Naam are
                        ' ignored.
                        ODBCReader.Read()

                        ' A NULL or empty Waarde also ends with "", either through this branch or
                        ' through the inner catch.
                        If String.IsNullOrEmpty(ODBCReader.Item("Waarde")) = False Then

                            sServerInstellingenPad = ODBCReader.Item("Waarde").ToString


                        Else
                            'geen waarde beschikbaar
                            sServerInstellingenPad = ""

                        End If

                    Else
                        'geen resultaten beschikbaar
                        sServerInstellingenPad = ""

                    End If

                    ODBCReader.Close()

                Catch ex As Exception

                    sServerInstellingenPad = ""

                End Try

                PMdbArchiefSQLcon.Close()

            Catch ex As Exception

                sServerInstellingenPad = ""

            End Try


            Return sServerInstellingenPad


        End Get
    End Property
    '*************************************************************************
    Public Function BSet_ServerInstellingenPad_inDB() As Boolean

        ' Without a ServerPath in ConfigService nothing is written and False is returned.
        Dim sServerInstellingenPad As String = ""
        If Not String.IsNullOrEmpty(ConfigService.Current.ServerPath) Then
            sServerInstellingenPad = ConfigService.Current.ServerPath
        Else
            Return False
        End If

        ' The existing value is looked up through the registry-derived connection, while the
        ' insert below goes through the ConfigService connection string. An insert happens
        ' whenever the lookup gives "", which covers a missing row, an empty value and a failed
        ' lookup. A non-empty stored value is left unchanged and counts as success without being
        ' compared to ServerPath.
        If SGet_ServerInstellingenPad_uitDB = "" Then

            ' Single quotes are doubled for the SQL literal, so a path containing it's is sent as
            ' it''s. The server stamps DatumWijziging with GETDATE().
            Dim sqlInsert As String = " INSERT INTO tblInstellingen (Naam, Waarde, DatumWijziging) " & _
                                    "VALUES ('ServerInstellingenPad', '" & sServerInstellingenPad.Replace("'", "''") & "', GETDATE())"
            Try
                Dim PMdbArchiefSQLcon As New BRANODEX.DataBase(ConfigService.Current.OdbcConnectionString)
                PMdbArchiefSQLcon.ExecSQL(sqlInsert)
                ' Success is taken as an ErrorCount of 0 on this DataBase object after ExecSQL;
                ' any thrown exception also gives False.
                If PMdbArchiefSQLcon.ErrorCount = 0 Then
                    Return True
                Else
                    Return False

                End If

            Catch ex As Exception
                Return False
            End Try

        Else
            Return True
        End If

    End Function
    '*************************************************************************
    Public ReadOnly Property SGetCredentialsDatabaseErrorDetails() As String

        Get
            ' Credentials is read only to provoke ConfigService's exceptions, and its value is not
            ' used; "" means no problem was raised. The catches run from the specific exception
            ' types down to the general one.
            Try
                Dim credentials = ConfigService.Current.Credentials
                Return ""

            Catch ex As BRANODEX.Configuration.ConfigService.DataBaseException
                ' The message "Oud" separates a database that has not yet been converted from a
                ' missing or wrong database; the returned Dutch texts are meant for display.
                If ex.Message = "Oud" Then
                    Return "Niet geconverteerde database"
                Else
                    Return "Geen of onjuiste database"
                End If


            Catch ex As BRANODEX.Configuration.ConfigService.DataBaseConnectionException
                Return "Geen database verbinding mogelijk"


            Catch ex As BRANODEX.Configuration.ConfigService.InitializeException
                ' The InitializeException case and the general catch below return the same text.
                Return "Fout in ConfigService"


            Catch ex As Exception
                Return "Fout in ConfigService"


            End Try

        End Get

    End Property

    '*************************************************************************
    Public ReadOnly Property BCheckDB_ReedsGeconverteerdeVersie() As Boolean

        Get
            ' Presence of tblInstellingen is taken as the sign that the database already has the
            ' converted structure. Any exception, including one from ConfigService while building
            ' the connection string, gives False.
            Try
                'Doel:  Controleer of de ODBC-verbinding beschikbaar is en of de juiste gegevens zijn ingegeven;
                'Zonder ODBC verbinding is het starten van de PM-Licentieservice van verleden tijd

                Dim PMdbArchiefSQLcon As BRANODEX.DataBase = Nothing
                PMdbArchiefSQLcon = New BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)

                If PMdbArchiefSQLcon Is Nothing Then
                    Return False
                End If
                ' TableExists is checked through the ConfigService connection, not the
                ' registry-derived one.
                If PMdbArchiefSQLcon.TableExists("tblInstellingen") Then

                    Return True

                Else
                    Return False
                End If

            Catch ex As Exception


                Return False

            End Try

        End Get

    End Property
    '*************************************************************************
    Public ReadOnly Property SCheckDB_VersieNummer() As String

        Get
            'Doel: Bekijk of de tabel bestaat en probeer de waarde van de 'Versienummer' parameter uit tblInstellingen te halen
            'PM90 en PM100
            Dim sVersieNummer As String = "PM90"

            ' The version is decided only by whether a FacturatieDatabaseversie row exists in
            ' tblInstellingen, and its Waarde is not read. The result is PM100 when the row
            ' exists, and PM90 when it does not or when anything fails.
            Try
                Dim PMdbArchiefSQLcon As BRANODEX.DataBase
                PMdbArchiefSQLcon = New BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)

                Dim sqlselect As String = "SELECT * FROM [dbo].[tblInstellingen] WHERE [Naam] = 'FacturatieDatabaseversie'"
                Dim oDataTable As New DataTable
                PMdbArchiefSQLcon.GetData(sqlselect, oDataTable)

                If oDataTable.Rows.Count > 0 Then
                    Return "PM100"
                End If
            Catch ex As Exception
                Return "PM90"

            End Try

            Return "PM90"
        End Get

    End Property
    '*************************************************************************
    Public ReadOnly Property SCheckDB_FactuurDossierLocatie() As String

        Get

            ' Follows the same two-level try and first-row pattern as
            ' SGet_ServerInstellingenPad_uitDB, here for the FactuurdossierPath setting; every
            ' failure or missing value gives "".
            Dim sFactuurDossierLocatie As String
            Try
                Dim PMdbArchiefSQLcon As New System.Data.Odbc.OdbcConnection(SGetODBCConnectionString)
                PMdbArchiefSQLcon.Open()

                Try

                    ' Naam is matched exactly, and only the first matching row's Waarde is used.
                    Dim sqlselect As String = "SELECT * FROM [dbo].[tblInstellingen] WHERE [Naam] = 'FactuurdossierPath'"
                    Dim sqlcmd As New System.Data.Odbc.OdbcCommand(sqlselect, PMdbArchiefSQLcon)
                    Dim ODBCReader As System.Data.Odbc.OdbcDataReader = sqlcmd.ExecuteReader()

                    If ODBCReader.HasRows Then
                        ODBCReader.Read()
                        If String.IsNullOrEmpty(ODBCReader.Item("Waarde")) = False Then
                            sFactuurDossierLocatie = ODBCReader.Item("Waarde").ToString
                        Else
                            'geen waarde beschikbaar
                            sFactuurDossierLocatie = ""
                        End If
                    Else
                        'geen resultaten beschikbaar
                        sFactuurDossierLocatie = ""
                    End If
                    ODBCReader.Close()

                Catch ex As Exception
                    sFactuurDossierLocatie = ""
                End Try

                PMdbArchiefSQLcon.Close()
            Catch ex As Exception
                Return ""
            End Try

            Return sFactuurDossierLocatie

        End Get

    End Property
    '*************************************************************************
    Public ReadOnly Property SCheckDB_CountFacturenMetPdfData() As String

        Get

            ' Counts tblFacturen rows whose pdfdata has a DATALENGTH above 0; rows with NULL
            ' pdfdata are excluded because DATALENGTH(NULL) is NULL. The Integer count is returned
            ' through the String property, so 12 becomes "12", and every failure path yields 0.
            Dim iFacturenMetPdfData As Integer
            Try
                Dim PMdbArchiefSQLcon As New System.Data.Odbc.OdbcConnection(SGetODBCConnectionString)
                PMdbArchiefSQLcon.Open()

                Try
                    ' Fetches only the ID column so the client can count rows without pulling the
                    ' PDF data itself.
                    Dim sqlselect As String = "select ID from tblFacturen where dataLength(pdfdata) > 0"

                    Dim sqlcmd As New System.Data.Odbc.OdbcCommand(sqlselect, PMdbArchiefSQLcon)
                    Dim ODBCReader As System.Data.Odbc.OdbcDataReader = sqlcmd.ExecuteReader()


                    If ODBCReader.HasRows Then
                        Dim oDatatable As New DataTable
                        ' Load reads the reader to its end, so the row count equals the number of
                        ' matching invoices.
                        oDatatable.Load(ODBCReader)
                        iFacturenMetPdfData = oDatatable.Rows.Count
                    Else
                        iFacturenMetPdfData = 0
                    End If

                    ODBCReader.Close()

                Catch ex As Exception
                    iFacturenMetPdfData = 0
                End Try

                PMdbArchiefSQLcon.Close()
            Catch ex As Exception
                Return 0
            End Try


            Return iFacturenMetPdfData

        End Get

    End Property
    '*************************************************************************
    Public ReadOnly Property SCheckDB_DataSizeFacturenMetPdfData() As String

        Get

            ' Sums the DATALENGTH of invoice PDFs over rows that have one, and returns the total
            ' from column 0 as text; every failure path yields 0.
            Dim iFacturenMetPdfData As Integer
            Try
                Dim PMdbArchiefSQLcon As New System.Data.Odbc.OdbcConnection(SGetODBCConnectionString)
                PMdbArchiefSQLcon.Open()

                Try
                    Dim sqlselect As String = "
select SUM(dataLength(pdfdata)) AS FactuurDataLength, 
        SUM(dataLength(SpecificatiePdfData)) AS SpecificatieDataLength  
from tblFacturen where dataLength(pdfdata) > 0"

                    Dim sqlcmd As New System.Data.Odbc.OdbcCommand(sqlselect, PMdbArchiefSQLcon)
                    Dim ODBCReader As System.Data.Odbc.OdbcDataReader = sqlcmd.ExecuteReader()


                    ' SUM always produces one row, so HasRows is true even when no invoice
                    ' matches.
                    If ODBCReader.HasRows Then
                        ODBCReader.Read()
                        ' A total above Integer.MaxValue (2,147,483,647 bytes) cannot be held in
                        ' iFacturenMetPdfData and ends in the inner catch, which gives 0.
                        iFacturenMetPdfData += ODBCReader.Item(0)
                    Else
                        iFacturenMetPdfData = 0
                    End If

                    ODBCReader.Close()

                Catch ex As Exception
                    iFacturenMetPdfData = 0
                End Try

                PMdbArchiefSQLcon.Close()
            Catch ex As Exception
                Return 0
            End Try

            Return iFacturenMetPdfData

        End Get

    End Property

    '*************************************************************************
    Public ReadOnly Property SCheckDB_IsDatabaseversie24ScriptUitgevoerd() As Boolean

        Get
            'Doel: Bekijk of de parameter is gedefinieerd
            Try
                ' Only the presence of an IsDatabaseversie24ScriptUitgevoerd row in
                ' tblInstellingen matters, not its value; any failure gives False.
                ' Check_tblDocs_UNC depends on this property.
                Dim PMdbArchiefSQLcon As BRANODEX.DataBase
                PMdbArchiefSQLcon = New BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)

                Dim sqlselect As String = "SELECT * FROM [dbo].[tblInstellingen] WHERE [Naam] = 'IsDatabaseversie24ScriptUitgevoerd'"
                Dim oDataTable As New DataTable
                PMdbArchiefSQLcon.GetData(sqlselect, oDataTable)

                If oDataTable.Rows.Count > 0 Then
                    Return True
                End If
            Catch ex As Exception
                Return False
            End Try

            Return False
        End Get

    End Property
    '*************************************************************************
    Public Sub ConvertDBnaar9()

        'geen concatenatie met backslash want die staat al open: Path.DirectorySeparatorChar
        Dim execDir As String = System.IO.Path.GetDirectoryName( _
            System.Reflection.Assembly.GetExecutingAssembly.Location)

        ' NoCacheNoStore makes each download fetch the file from the server instead of any cached
        ' copy.
        Dim webClient As New System.Net.WebClient()
        Dim policy As New System.Net.Cache.RequestCachePolicy( _
                System.Net.Cache.RequestCacheLevel.NoCacheNoStore)
        webClient.CachePolicy = policy


        '1. Als eerste dient DBUpdate.dll upgedatet te worden:
        Dim ifrmMsgBox2 As New frmMsgBox

        ' Runs in this order: show the progress form, download the update library, download the
        ' conversion tool, start it, then terminate this process. A failed download ends the
        ' process after the error box, and a failed start shows an error and still reaches the
        ' final exit.
        Try
            ifrmMsgBox2.txtProcedureInfo.Text = "Uw database dient te worden geconverteerd!"
            ifrmMsgBox2.txtMsg.Text = "Bezig met opstarten van de upgrade procedure, een paar ogenblikken geduld s.v.p...."

            ifrmMsgBox2.Show()
            ' Lets the newly shown form paint before the blocking download starts.
            PMmisc.DoEvents()

            ' Expect100Continue is a process-wide ServicePointManager setting, so it also applies
            ' to later web requests in this process.
            System.Net.ServicePointManager.Expect100Continue = (False)
            ' The remote .dta file is saved under a .dll name in the current working directory,
            ' which need not be the assembly folder held in execDir. The file name is appended
            ' directly, so pub_sURL_Downloadstring must end in a separator.
            webClient.DownloadFile(pub_sURL_Downloadstring & "PM-DBUpdate.dta", _
                                   IO.Directory.GetCurrentDirectory & "\PM-DBupdate.dll")


        Catch e_webexception As System.Net.WebException

            ifrmMsgBox2.Close()

            ' The message collects the exception text, the response object, the status with the
            ' inner message, and each Data entry, one per line.
            Dim sMsg As String = "Er is een fout opgetreden bij het downloaden van het PM-DBupdate.dll bestand." & _
                Environment.NewLine & _
                "U heeft wellicht geen toegang tot de betreffende URL: " & _
                Environment.NewLine & e_webexception.Message & _
                Environment.NewLine & If(e_webexception.Response Is Nothing, "", e_webexception.Response.ToString)

            ' Status and the inner exception are added only when an inner exception exists.
            If Not (e_webexception.InnerException Is Nothing) Then
                sMsg += Environment.NewLine & "(" & e_webexception.Status & " : " & e_webexception.InnerException.Message & ")"
            End If

            'Update log

            For Each entry As DictionaryEntry In e_webexception.Data
                sMsg += Environment.NewLine & "* " & entry.Key.ToString() & " - " & entry.Value.ToString()

            Next entry

            Me.PMmisc.msgBoxError(sMsg, "", Nothing)

            ' Terminates the whole process with exit code 1, so the second download and the tool
            ' start never run after this failure.
            Environment.Exit(1)

        End Try

        '2. Vervolgens dient de ConversieTool het daadwerkelijke converteren te doen.
        Try

            System.Net.ServicePointManager.Expect100Continue = (False)
            ' Reached only after the first download succeeded, because that failure exits the
            ' process.
            webClient.DownloadFile(pub_sURL_Downloadstring & "PM-DBconversieV9.dta", _
                                   IO.Directory.GetCurrentDirectory & "\PM-DBconversieV9.exe")

        Catch e_webexception As System.Net.WebException

            ifrmMsgBox2.Close()

            Dim sMsg As String = "Er is een fout opgetreden bij het downloaden van het PM-DBconversieV9 bestand." & _
                Environment.NewLine & _
                "U heeft wellicht geen toegang tot de betreffende URL: " & _
                Environment.NewLine & e_webexception.Message & _
                Environment.NewLine & If(e_webexception.Response Is Nothing, "", e_webexception.Response.ToString)

            If Not (e_webexception.InnerException Is Nothing) Then
                sMsg += Environment.NewLine & "(" & e_webexception.Status & " : " & e_webexception.InnerException.Message & ")"
            End If

            'Update log

            For Each entry As DictionaryEntry In e_webexception.Data
                sMsg += Environment.NewLine & "* " & entry.Key.ToString() & " - " & entry.Value.ToString()

            Next entry

            Me.PMmisc.msgBoxError(sMsg, "", Nothing)

            ' As with the first download, a failure here ends the process with exit code 1.
            Environment.Exit(1)

        End Try


        'PMUpdateTool opstarten. Wachten op het exiten van dit applicatie
        Dim prc As System.Diagnostics.Process
        Dim myArg As String = ""
        prc = New System.Diagnostics.Process
        ' The path matches the folder and name the tool was just saved under.
        prc.StartInfo.FileName = System.IO.Directory.GetCurrentDirectory & "\PM-DBconversieV9.exe"

        Try
            ' Start returns without waiting for the tool; the sleep and Exit below end this
            ' process while the tool keeps running.
            prc.Start()

        Catch ex As Exception

            ifrmMsgBox2.Close()

            'Update log
            Dim sMsg As String = "Er is een fout opgetreden bij starten van bestand PM-DBconversieV9.exe: " & _
                Environment.NewLine & ex.Message
            If Not (ex.InnerException Is Nothing) Then
                sMsg += Environment.NewLine & "(" & ex.InnerException.Message & ")"
            End If

            For Each entry As DictionaryEntry In ex.Data
                sMsg += Environment.NewLine & "* " & entry.Key.ToString() & " - " & entry.Value.ToString()

            Next entry


            ' After a failed start the error box is shown and execution continues to the exit
            ' below.
            Me.PMmisc.msgBoxError(sMsg, "", Nothing)

        End Try

        'Wachten op het exiten van dit applicatie
        Threading.Thread.Sleep(1000)

        ' Also reached after a failed start, so the installer ends with code 1 whether or not the
        ' tool launched.
        Environment.Exit(1)


    End Sub
    '*************************************************************************
    Public Sub ConvertDBnaar10()

        ' Continues for every dialog result other than DialogResult.No; a No answer skips
        ' everything and returns to the caller.
        If Me.PMmisc.msgBoxInfo("PM UpdateManager staat op het punt, uw PM-database aan te passen aan de nieuwe structuur ten behoeve van Release 10." & _
          Environment.NewLine & Environment.NewLine & _
          "Indien u doorgaat wordt het conversieprogramma opgehaald en uitgevoerd; leest u nauwkeurig de instructies aldaar s.v.p." & _
          Environment.NewLine & Environment.NewLine & _
          "Indien u NIET doorgaat wordt de procedure afgebroken." & _
          Environment.NewLine & Environment.NewLine & _
          "Weet u zeker, dat u de thans gekoppelde database wilt converteren naar Release 10?", Windows.MessageBoxButton.YesNo, Nothing) <> Windows.Forms.DialogResult.No Then

            'geen concatenatie met backslash want die staat al open: Path.DirectorySeparatorChar
            Dim execDir As String = System.IO.Path.GetDirectoryName( _
                System.Reflection.Assembly.GetExecutingAssembly.Location)

            ' A fresh client with caching disabled, as in ConvertDBnaar9, so the tool is always
            ' fetched from the server.
            Dim webClient As New System.Net.WebClient()
            Dim policy As New System.Net.Cache.RequestCachePolicy( _
                    System.Net.Cache.RequestCacheLevel.NoCacheNoStore)
            webClient.CachePolicy = policy

            Dim ifrmMsgBox2 As New frmMsgBox

            Try

                ifrmMsgBox2.txtProcedureInfo.Text = "Uw database wordt geconverteerd!"
                ifrmMsgBox2.txtMsg.Text = "Bezig met opstarten van de upgrade procedure, een paar ogenblikken geduld s.v.p...."

                ' The form is shown and the message loop pumped before the download, so the user
                ' sees progress text while it blocks.
                ifrmMsgBox2.Show()
                PMmisc.DoEvents()


                System.Net.ServicePointManager.Expect100Continue = (False)
                ' Only one file is fetched here, the update tool, saved as an .exe in the current
                ' working directory.
                webClient.DownloadFile(pub_sURL_Downloadstring & "PM-DbUpdateTool.dta", _
                                       IO.Directory.GetCurrentDirectory & "\PM-DbUpdateTool.exe")

            Catch e_webexception As System.Net.WebException

                ifrmMsgBox2.Close()

                Dim sMsg As String = "Er is een fout opgetreden bij het downloaden van het PM-DbUpdateTool.dta bestand." & _
                    Environment.NewLine & _
                    "U heeft wellicht geen toegang tot de betreffende URL: " & _
                    Environment.NewLine & e_webexception.Message & _
                    Environment.NewLine & If(e_webexception.Response Is Nothing, "", e_webexception.Response.ToString)

                If Not (e_webexception.InnerException Is Nothing) Then
                    sMsg += Environment.NewLine & "(" & e_webexception.Status & " : " & e_webexception.InnerException.Message & ")"
                End If

                'Update log

                For Each entry As DictionaryEntry In e_webexception.Data
                    sMsg += Environment.NewLine & "* " & entry.Key.ToString() & " - " & entry.Value.ToString()

                Next entry

                Me.PMmisc.msgBoxError(sMsg, "", Nothing)

                ' Unlike ConvertDBnaar9, a failed download returns to the caller instead of
                ' terminating the process.
                Exit Sub


            End Try

            'PMUpdateTool opstarten. Wachten op het exiten van dit applicatie
            Dim prc As System.Diagnostics.Process
            Dim myArg As String = ""
            prc = New System.Diagnostics.Process
            prc.StartInfo.FileName = System.IO.Directory.GetCurrentDirectory & "\PM-DbUpdateTool.exe"
            ' The tool is started with the single argument FacturatieDatabaseDataconversie.
            prc.StartInfo.Arguments = "FacturatieDatabaseDataconversie"

            Try
                prc.Start()

            Catch ex As Exception

                ifrmMsgBox2.Close()


                'Update log
                Dim sMsg As String = "Er is een fout opgetreden bij starten van bestand PM-DbUpdateTool.exe: " & _
                    Environment.NewLine & ex.Message
                If Not (ex.InnerException Is Nothing) Then
                    sMsg += Environment.NewLine & "(" & ex.InnerException.Message & ")"
                End If

                For Each entry As DictionaryEntry In ex.Data
                    sMsg += Environment.NewLine & "* " & entry.Key.ToString() & " - " & entry.Value.ToString()

                Next entry


                ' After a failed start the error box is shown and execution falls through to the
                ' exit below.
                Me.PMmisc.msgBoxError(sMsg, "", Nothing)

            End Try

            'Wachten op het exiten van dit applicatie
            Threading.Thread.Sleep(500)

            ' Ends this process with code 1 after a 500 ms pause, including after a failed start.
            Environment.Exit(1)

        Else
            Exit Sub
        End If

    End Sub
    '*************************************************************************
    Public ReadOnly Property SActieveGebruikersInOudeDBversie() As String

        Get

            ' A staff row counts as logged on when DatumAangemeld is neither NULL nor empty. The
            ' result lists their NaamPersoneel values, or "" when there are none or anything
            ' fails.
            Dim sActieveGebruikers As String

            sActieveGebruikers = ""

            Try
                Dim PMdbArchiefSQLcon As New System.Data.Odbc.OdbcConnection(SGetODBCConnectionString)
                PMdbArchiefSQLcon.Open()

                Try

                    Dim sqlselect As String = " SELECT NaamPersoneel " & _
                                              " FROM tblPersoneelEigen " & _
                                              " WHERE (DatumAangemeld Is Not Null) AND (DatumAangemeld<>'')"
                    Dim sqlcmd As New System.Data.Odbc.OdbcCommand(sqlselect, PMdbArchiefSQLcon)
                    Dim ODBCReader As System.Data.Odbc.OdbcDataReader = sqlcmd.ExecuteReader()

                    If ODBCReader.HasRows Then
                        'items achter elkaar uitschrijven!

                        While ODBCReader.Read()

                            ' Each name is prefixed with a line break, so the result starts with
                            ' one; UserA and UserB give NewLine & "UserA" & NewLine & "UserB".
                            sActieveGebruikers += Environment.NewLine & ODBCReader.Item("NaamPersoneel").ToString

                        End While

                    Else
                        'geen resultaten beschikbaar
                        Return ""

                    End If

                    ODBCReader.Close()

                Catch ex As Exception

                    Return ""

                End Try

                PMdbArchiefSQLcon.Close()

            Catch ex As Exception

                ' A failure to open the connection gives "", just like having no logged-on users.
                sActieveGebruikers = ""

            End Try

            Return sActieveGebruikers
        End Get

    End Property
    '*************************************************************************
    Public Function LogOffActieveGebruikersInOudeDBversie() As Boolean

        ' True only when the update ran without an exception; a failure to open or to execute
        ' gives False.
        Dim blnRtn As Boolean

        Try
            Dim PMdbArchiefSQLcon As New System.Data.Odbc.OdbcConnection(SGetODBCConnectionString)
            PMdbArchiefSQLcon.Open()

            Try

                Dim sqlcmdtext As String = ""
                ' There is no WHERE clause, so every staff row gets DatumAangemeld and Computer
                ' cleared, after which SActieveGebruikersInOudeDBversie finds no one logged on.
                sqlcmdtext = "Update tblPersoneelEigen SET DatumAangemeld=Null, Computer=Null"
                Dim sqlCmd As New System.Data.Odbc.OdbcCommand(sqlcmdtext, PMdbArchiefSQLcon)
                sqlCmd.ExecuteNonQuery()
                blnRtn = True


            Catch ex As Exception

                blnRtn = False

            End Try

            PMdbArchiefSQLcon.Close()

        Catch ex As Exception

            blnRtn = False


        End Try

        Return blnRtn
    End Function
    '*************************************************************************
    Public ReadOnly Property BActieveGebruikersInDBVersie_NU_JN() As Boolean

        Get

            ' Uses the same logged-on test as SActieveGebruikersInOudeDBversie, but through the
            ' ConfigService connection and without a try, so any exception reaches the caller.
            Dim PMdbArchiefSQLcon As New BRANODEX.DataBase(ConfigService.Current.OdbcConnectionString)

            Dim DTactieveGebruikers As New DataTable
            Dim sqlselect As String = " SELECT NaamPersoneel " & _
                                      " FROM tblPersoneelEigen " & _
                                      " WHERE (DatumAangemeld Is Not Null) AND (DatumAangemeld<>'')"

            PMdbArchiefSQLcon.GetData(sqlselect, DTactieveGebruikers)

            ' True as soon as at least one logged-on row exists.
            If DTactieveGebruikers.Rows.Count > 0 Then

                Return True

            Else
                Return False
            End If


        End Get

    End Property
    '*************************************************************************
    Public ReadOnly Property IAantalActieveGebruikersInPersoneelstabel() As Integer

        Get

            Dim PMdbArchiefSQLcon As BRANODEX.DataBase = Nothing
            PMdbArchiefSQLcon = New BRANODEX.DataBase(ConfigService.Current.OdbcConnectionString)

            ' The date syntax must be detected and stored in the shared
            ' Application.pub_sDatumSyntax before SGetQueryDatumString runs, because that function
            ' reads the field.
            Application.pub_sDatumSyntax = sGetDatumSyntax(PMdbArchiefSQLcon)

            Dim sQueryDateString As String = SGetQueryDatumString(Date.Today)

            Dim DTactieveGebruikers As New DataTable
            ' Counts staff who are not Admin, have a PersoneelsID, and are employed today:
            ' DatumInDienst on or before today and DatumUitDienst empty or on or after today.
            ' Today is compared as a string literal in the detected day-month order.
            Dim sqlselect As String = " SELECT NaamPersoneel " & _
                                      " FROM tblPersoneelEigen " & _
                                      " WHERE Inlognaam<>'Admin' AND PersoneelsID Is Not Null AND " & _
                                      "(DatumInDienst Is Not Null AND DatumInDienst<='" & sQueryDateString & "') AND " & _
                                      "(DatumUitDienst Is Null OR DatumUitDienst>='" & sQueryDateString & "')"


            ' There is no try here, so database and ConfigService exceptions propagate to the
            ' caller.
            PMdbArchiefSQLcon.GetData(sqlselect, DTactieveGebruikers)

            If DTactieveGebruikers.Rows.Count > 0 Then

                Return DTactieveGebruikers.Rows.Count

            Else
                Return 0
            End If


        End Get

    End Property
    '*************************************************************************
    Public ReadOnly Property IAantalActieveFactuurAfspraken() As Integer

        Get
            Dim PMdbArchiefSQLcon As BRANODEX.DataBase = Nothing
            PMdbArchiefSQLcon = New BRANODEX.DataBase(ConfigService.Current.OdbcConnectionString)

            ' Detection still runs and overwrites the shared date syntax field, although this
            ' query uses no date.
            Application.pub_sDatumSyntax = sGetDatumSyntax(PMdbArchiefSQLcon)

            Dim DTactieveAfspraken As New DataTable
            ' Counts agreements whose isafgesloten is 0; exceptions propagate to the caller.
            Dim sqlselect As String = _
                " select Id from tblFactuurAfspraken WHERE isafgesloten = 0"

            PMdbArchiefSQLcon.GetData(sqlselect, DTactieveAfspraken)

            If DTactieveAfspraken.Rows.Count > 0 Then

                Return DTactieveAfspraken.Rows.Count

            Else
                Return 0
            End If


        End Get

    End Property
    '*************************************************************************
    Public ReadOnly Property IAantalFactuurAfspraken() As Integer

        Get
            Dim PMdbArchiefSQLcon As BRANODEX.DataBase = Nothing
            PMdbArchiefSQLcon = New BRANODEX.DataBase(ConfigService.Current.OdbcConnectionString)

            ' Runs the same date-syntax detection as a side effect before counting.
            Application.pub_sDatumSyntax = sGetDatumSyntax(PMdbArchiefSQLcon)

            Dim DTactieveAfspraken As New DataTable
            ' Counts every row of tblFactuurAfspraken, whether closed or not.
            Dim sqlselect As String = _
                " select Id from tblFactuurAfspraken "

            PMdbArchiefSQLcon.GetData(sqlselect, DTactieveAfspraken)

            If DTactieveAfspraken.Rows.Count > 0 Then

                Return DTactieveAfspraken.Rows.Count

            Else

                Return 0

            End If

        End Get

    End Property

    '*************************************************************************
    Public Sub SSQLserverInfo()

        'Doel:  Vaststellen SQL-server versie nummer, SQL-server editie, Taal, data-fields size en logfile size.

        Try

            ' sysfiles sizes are in 8 KB pages, so multiplying by 8 gives kilobytes; groupid 1
            ' selects the primary data file group and groupid 0 the log. Several files in one
            ' group make the scalar subquery fail, and the catch then leaves every field unset.
            Dim sSQLServerInfo As String = _
                "SELECT " & _
                "SERVERPROPERTY('productversion') AS productversion, " & _
                "SERVERPROPERTY ('productlevel') AS productlevel, " & _
                "SERVERPROPERTY ('edition') AS edition, " & _
                "(SELECT size * 8 FROM sysfiles where groupid=1) AS DataFileSize, " & _
                "(SELECT size * 8 FROM sysfiles where groupid=0) AS LogFileSize, " & _
                "@@language as Language"

            Dim PMdbArchiefSQLcon As BRANODEX.DataBase = Nothing
            PMdbArchiefSQLcon = New BRANODEX.DataBase(ConfigService.Current.OdbcConnectionString)

            ' The first query yields one row; each loop pass copies its values into the shared
            ' Application fields.
            Dim ODBCReader As Odbc.OdbcDataReader = PMdbArchiefSQLcon.GetReader(sSQLServerInfo)

            While ODBCReader.Read()

                Application.pub_sSQLServerEdition = ODBCReader.Item("edition").ToString
                Application.pub_sSQLServerLanguage = ODBCReader.Item("language").ToString
                ' Format example: a DataFileSize of 123456 becomes "123,456 Kb", with the group
                ' separator depending on the current culture.
                Application.pub_sPMRecordFileSize = String.Format("{0:#,###,##0}", Convert.ToDouble(ODBCReader.Item("DataFileSize"))) & " Kb"
                Application.pub_sPMRecordLogfileSize = String.Format("{0:#,###,##0}", Convert.ToDouble(ODBCReader.Item("LogFileSize"))) & " Kb"

            End While

            ODBCReader.Close()


            ' For each user table (xtype 'U') this takes the highest row count among its
            ' sysindexes entries, ordered from the largest table down.
            sSQLServerInfo = _
                "SELECT " & _
                "sysobjects.[name], " & _
                "max(sysindexes.[rows]) AS TableRows, " & _
                "CAST( CASE max(sysindexes.[rows]) " & _
                "WHEN 0 " & _
                "THEN -0 " & _
                "ELSE LOG10(max(sysindexes.[rows])) End AS NUMERIC(5,2)) AS L10_TableRows " & _
                "FROM sysindexes INNER JOIN sysobjects ON sysindexes.[id] = sysobjects.[id] " & _
                "WHERE sysobjects.xtype = 'U'  " & _
                "GROUP BY sysobjects.[name] " & _
                "ORDER BY max(rows) DESC"
            ' The same DataBase object is reused for the second reader after the first was closed.
            ODBCReader = PMdbArchiefSQLcon.GetReader(sSQLServerInfo)

            Dim sTableName As String = ""
            Dim iAantalTableRows As Integer = 0

            While ODBCReader.Read()
                sTableName = ODBCReader.Item("name").ToString
                ' TableRows passes through Double and CInt, so a value outside the Integer range
                ' throws and the catch abandons the remaining tables.
                iAantalTableRows = CInt(Convert.ToDouble(ODBCReader.Item("TableRows")))

                ' Only the table names listed here update a shared counter; every other table is
                ' skipped.
                If sTableName = "tblNotities" Then
                    'aantal aanwezige berichten
                    Application.pub_iAantalBerichten = iAantalTableRows
                ElseIf sTableName = "tblDagregistraties" Then
                    Application.pub_iAantalDagregistraties = iAantalTableRows
                ElseIf sTableName = "tblDocs" Then
                    Application.pub_iAantalDocumentregistraties = iAantalTableRows
                ElseIf sTableName = "tblEntiteiten" Then
                    Application.pub_iAantalEntiteiten = iAantalTableRows
                ElseIf sTableName = "tblFacturen" Then
                    Application.pub_iAantalFacturen = iAantalTableRows
                ElseIf sTableName = "tblGeleideAccControle" Then
                    Application.pub_iAantalWerkprogrammas = iAantalTableRows
                ElseIf sTableName = "Klanten" Then
                    Application.pub_iAantalKlanten = iAantalTableRows
                ElseIf sTableName = "tblPersonen" Then
                    Application.pub_iAantalPersonen = iAantalTableRows
                ElseIf sTableName = "tblRelatieContactpersonen" Then


                ElseIf sTableName = "tblPMReport" Then
                    Application.pub_iAantalPMReports = iAantalTableRows
                ElseIf sTableName = "tblProgress" Then
                    Application.pub_iAantalVoortgangsWerkzaamheden = iAantalTableRows
                End If

            End While

            ' Any exception above ends the method silently; fields set before the failure keep
            ' their new values and the rest keep their old ones.
            ODBCReader.Close()
        Catch ex As Exception

        End Try


    End Sub
    '*************************************************************************
    Public Function SGetQueryDatumString(ByVal dDate As Date) As String

        'Doel:  Maak van een volledige Datum een 'Date' waarde. Gebruikmakend van de
        '       Database o.b.v. DatumTabel zonder de tijd uit een DatumMask te formatteren.

        Dim sDate As String
        ' Neither form pads with zeros: day 5 of month 3 gives "3-5-" plus the year in MM-DD-YYYY
        ' mode and "5-3-" plus the year otherwise.
        If Application.pub_sDatumSyntax = "MM-DD-YYYY" Then
            'Dit is het formaat volgens email-correspondentie: het systeem is geïnstalleerd als USA
            sDate = dDate.Month.ToString & "-" & dDate.Day.ToString & "-" & dDate.Year.ToString
        Else
            sDate = dDate.Day.ToString & "-" & dDate.Month.ToString & "-" & dDate.Year.ToString
        End If


        Return sDate

    End Function
    '*************************************************************************
    Private Function sGetDatumSyntax(ByVal PMdbCloneConn1 As BRANODEX.DataBase) As String
        'Op basis van een datum-omzetting in de database wordt vastgesteld welke datum-syntax wordt gebruikt
        'Ingeval van onduidelijkheid in de database wordt "DD-MM-YYYY" meegegeven

        Dim sDatumMask As String = "DD-MM-YYYY"

        Try

            ' The literal has 31 in its first field, so a server that reads dates month-first
            ' fails to convert it and raises an error.
            Dim sqlselect As String = " SELECT * FROM DatumTabel13 WHERE (dbo.DatumTabel13.Van='31-12-2010')"
            Dim ODBCReader As System.Data.Odbc.OdbcDataReader = PMdbCloneConn1.GetReader(sqlselect)

            ' When GetReader returns Nothing, no error is seen and the day-first default stands.
            If Not (ODBCReader Is Nothing) Then
                ' Reading every row makes the server evaluate the comparison, so a conversion
                ' error can surface during Read and not only when the query starts.
                While ODBCReader.Read
                End While

                ODBCReader.Close()
            End If

        Catch ex As Exception

            ' Any exception, including a missing DatumTabel13 table or a failed connection, is
            ' taken to mean month-first syntax.
            sDatumMask = "MM-DD-YYYY"

        End Try

        Return sDatumMask

    End Function

    '*************************************************************************
    Public ReadOnly Property Check_tblDocs_UNC() As Boolean

        Get
            ' True only when every step passes: the version-24 flag row exists, the
            ' DigitaalDossier licence is valid, ConfigService holds a DigitaalDossier path, and
            ' tblDocs has at least one Pad starting with that path. Any exception gives False.
            Try
                'Doel:  Controleer of er documenten in het Digitaal Dossier aanwezig zijn o.b.v. de
                '       database-parameter DigitaalDossier

                'Script Databaseversie 24 moet zijn uitgevoerd
                If SCheckDB_IsDatabaseversie24ScriptUitgevoerd Then

                    ' Alleen bij een geldige licentie mag gecontroleerd worden
                    Dim Licentie As BRANODEX.Domain.Licentie = Nothing
                    Dim LicentieId As BRANODEX.Domain.LicentieID = BRANODEX.Domain.LicentieID.DigitaalDossier
                    Try
                        ' A LicentieException gives False at once; the comment beside the catch
                        ' notes that the exception is reported elsewhere.
                        Licentie = BRANODEX.Services.LicentieService.Current.GetLicentie(LicentieId)
                    Catch ex As BRANODEX.Services.LicentieException
                        ' Core maakt melding, dus we kunnen hier verder
                        Return False
                    End Try
                    ' If GetLicentie returns Nothing, reading IsValid throws and the outer catch
                    ' returns False.
                    If Not Licentie.IsValid Then Return False


                    Dim sNetworkLetterPad As String = ""

                    'Standaard Local DB
                    If ConfigService.Current.DigitaalDossier IsNot Nothing Then
                        ' This path becomes the prefix that document paths in tblDocs must start
                        ' with.
                        sNetworkLetterPad = ConfigService.Current.DigitaalDossier
                    Else
                        ' Ingeval de Local DB Niet aanwezig is
                        Return False
                    End If

                    Dim dbTables As New BRANODEX.DataBase(ConfigService.Current.OdbcConnectionString)

                    ' Quotes in the path are doubled and % is appended, so a prefix of
                    ' \\srv\dossier matches a Pad such as \\srv\dossier\a.pdf.
                    Dim iCount As Integer = dbTables.GetCount("tblDocs", "Pad LIKE  '" & sNetworkLetterPad.Replace("'", "''") & "%'")
                    If iCount = 0 Then
                        Return False
                    Else
                        Return True

                    End If
                Else
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try


        End Get

    End Property


End Class
