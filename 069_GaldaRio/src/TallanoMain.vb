' Starts the GaldaRio desktop program and holds the shared data-access helpers the rest of the
' program calls. Main checks the licence, settles the data folder (saved setting, old registry
' values, a one-time admin.ini or a folder dialog), makes sure its init subfolder exists, stores
' the full path and then runs frmKeuze until it closes. The SQL helpers share the single
' connection Conn1. Each opens and closes it per call, so callers never keep it open. A few small
' string encoders and a registration check follow.
Imports System.IO.File
Imports System.IO
Imports Microsoft.Win32
Imports BRANODEX.Domain
Imports BRANODEX.Configuration
Imports BRANODEX.Services

Partial Module TallanoMain
   ''' <summary>
   ''' The three settings live under the same "GaldaRio"/"General" section. Main reads and writes
   ''' them through ConfigService.Current.
   ''' </summary>
   Public ReadOnly SorteringSetter As New Setter("GaldaRio", "General", "Sortering")
   Public ReadOnly DataPadSetter As New Setter("GaldaRio", "General", "DataPad")
   Public ReadOnly OrganisatieSetter As New Setter("GaldaRio", "General", "Organisatie")

   Public DA1 As System.Data.OleDb.OleDbDataAdapter
   Public DA2 As System.Data.OleDb.OleDbDataAdapter
   Public TallanoLicentie As Licentie = Nothing
   Public TallanoVersie As String = ""
   ''' <summary>
   ''' Field initialisers run before Main fills TallanoVersie, so this caption is just "GaldaRio",
   ''' without a version number.
   ''' </summary>
   Public Boodschap As Melding = New Melding(("GaldaRio" & TallanoVersie))
   Public Conn1 As System.Data.OleDb.OleDbConnection = NewConnection()
   Private mutatiesDone As Boolean = False
   Private dsMut As New DataSet
   Private mutatieMatrix As New DataMatrix
   Private percentMatrix As New DataMatrix
   Private mutatiesOpgehaald As Boolean = False

   Public DSGroep As New DataSet
   Private DS_Calc As New dsAfschrijfStaat
   Private DS_Ass1 As New Verzekering
   Private gregcal As New System.Globalization.GregorianCalendar

   Public CntTable As DataTable
   Public DepreciationTables As New Hashtable

   ''' <summary>
   ''' Set by ExecSQL after every call. It holds -1 unless an INSERT succeeded and its identity
   ''' could be read.
   ''' </summary>
   Public insertedIdentity As Integer = 0

   Private mBedrijf As String
   Private mRelatie As String
   Private mMethode As String
   Private mCalc As String
   Private mGroepeer As String
   Private mAfrond As String
   Private mSubDir As String
   Private mSelDir As String
   Private mFormaat As String
   Private mPass As String
   Private mBoekperiode As String
   Private mBoekBegin As String
   Private mBoekEind As String
   Private mMaxBedrag As String

   Public frm1 As New frmKeuze

   Private mInitG As Boolean
   Private mInitI As Boolean
   Private mAfwijking As Boolean
   Private mOK As Boolean
   Private mMelding As Boolean
   Private mVA As Boolean
   Private mBoekjaar As Boolean
   Private mDemo As Boolean

   Private mPeriode As Integer

   Private mLicentie As String
   Private mRegistratie As String
   Private mGroep As DataSet
   Private mTest As DataSet

   Private afschrijvingFisc As Double
   Private afschrijvingBE As Double

	''' <summary>
	''' Mono has no OLE DB: its OleDb constructors throw NotImplementedException and the half-made
	''' object's finalizer throws again, ending the process. There Conn1 stays Nothing, so the
	''' module (and Main with its licence check) still starts and only the data access fails.
	''' </summary>
	Private Function NewConnection() As System.Data.OleDb.OleDbConnection
		If Type.GetType("Mono.Runtime") IsNot Nothing Then Return Nothing
		Return New System.Data.OleDb.OleDbConnection
	End Function

	<STAThread()>
	Public Sub Main(ByVal args As String())
		Dim version As Version = System.Reflection.Assembly.Load(System.Reflection.Assembly.GetExecutingAssembly.FullName).GetName.Version
		Dim versionBuilder As New System.Text.StringBuilder("")
		versionBuilder.AppendFormat("{0}.{1}.{2}", version.Major, version.Minor, version.Build)
		TallanoVersie = versionBuilder.ToString
		ConfigService.Current.RaiseException = False
		' Without a licence (also when the licence file is missing or invalid) the message is shown
		' and the program ends before any data folder is touched.
		Try
			TallanoLicentie = LicentieService.Current.GetLicentie(LicentieID.Application_GaldaRio)
		Catch ex As LicentieException
			Boodschap.Show(ex.Message, "Licentie", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Exit Sub
		End Try
		If Not TallanoLicentie.HasLicentie Then
			Boodschap.Show(TallanoLicentie.InformationMessage, "Licentie", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Exit Sub
		End If
		' Continues when the licence has no warning, or when the user answers the warning with OK.
		' Cancel falls through and the program ends without opening any form.
		If Not TallanoLicentie.HasWarning OrElse Boodschap.Show(TallanoLicentie.InformationMessage, "Licentie", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) <> Windows.Forms.DialogResult.Cancel Then
			' "--" marks a setting that was never written, which differs from a saved empty path.
			' Because the block below always saves DataPad, even as "", this migration and its
			' shortcut message run only once.
			Dim dataPad As String = ConfigService.Current.GetVariable(Of String)(DataPadSetter, "--")
			If dataPad = "--" Then
				' The old values are only read, so the keys are opened read-only: a user without write
				' rights to the machine hive can read them too. A missing key gives empty values.
				Dim regDir As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\\WelraLor")
				Dim regAdmin As RegistryKey
				Try
					regAdmin = regDir?.OpenSubKey("GaldaRio")
				Catch ex As Exception
					Throw
				End Try

				' DataPad comes from the GaldaRio subkey, while Organisatie and Sortering come
				' from the parent key itself.
				dataPad = CStr(If(regAdmin?.GetValue("DataPad"), ""))
				Dim org As String = CStr(If(regDir?.GetValue("Organisatie"), ""))
				Dim sort As String = CStr(If(regDir?.GetValue("Sortering"), ""))

				ConfigService.Current.SetVariable(Of String)(DataPadSetter, dataPad)
				ConfigService.Current.SetVariable(Of String)(OrganisatieSetter, org)
				ConfigService.Current.SetVariable(Of String)(SorteringSetter, sort)
				Boodschap.Show("Dit is een nieuwe versie van GaldaRio. Er wordt nu een nieuwe snelkoppeling (GaldaRio 9) op uw bureaublad geplaatst. Graag de overige snelkoppelingen verwijderen.", "GaldaRio", MessageBoxButtons.OK, MessageBoxIcon.Information)
				CreateShortCutOnDesktop()
			End If
			' An empty path is settled in two ways. The first line of Init\admin.ini is used if
			' that file exists. Otherwise the folder dialog repeats until it yields a folder, or
			' the user answers No and the program ends.
			If dataPad = "" Then
				If Dir(Application.StartupPath & "\Init\admin.ini", 0) <> "" Then
					Dim sr As StreamReader = OpenText(Application.StartupPath & "\Init\admin.ini")
					pSubDir = sr.ReadLine
					sr.Close()
				Else
					While Not SelectDataDir()
						If Boodschap.Show("Fout opgetreden bij het kiezen van een gegevensmap. Wilt u het nogmaals proberen?", MessageBoxButtons.YesNo, MessageBoxIcon.Error) = DialogResult.No Then
							Exit Sub
						End If
					End While
				End If
				Try
					' The ini file is deleted whichever branch ran, so it can seed the path at
					' most once. A missing file or a failed delete is ignored.
					Delete(Application.StartupPath & "\Init\admin.ini")
				Catch ex As Exception
				End Try
			Else
				pSubDir = dataPad
			End If

			'Controleer gegevensmap
			If Not System.IO.Directory.Exists(pSubDir & "\init") Then
				Try
					System.IO.Directory.CreateDirectory(pSubDir & "\init")
				Catch ex As Exception
					While Not SelectDataDir()
						If Boodschap.Show("Fout opgetreden bij het kiezen van een gegevensmap. Wilt u het nogmaals proberen?", MessageBoxButtons.YesNo, MessageBoxIcon.Error) = DialogResult.No Then
							Exit Sub
						End If
					End While
					System.IO.Directory.CreateDirectory(pSubDir & "\init")
				End Try
			End If
			' Normalises the path before saving it. A relative value such as "data" becomes an
			' absolute path under the current directory, so later runs do not depend on the
			' working directory.
			pSubDir = (New DirectoryInfo(pSubDir)).FullName
			ConfigService.Current.SetVariable(Of String)(DataPadSetter, pSubDir)
			' A Tallano1.mdb found in the program folder is moved into the data folder's init
			' subfolder. Any copy already there is overwritten.
			If System.IO.File.Exists(Application.StartupPath & "\Tallano1.mdb") Then
				System.IO.File.Copy(Application.StartupPath & "\Tallano1.mdb", (pSubDir & "\init\Tallano1.mdb"), True)
				System.IO.File.Delete(Application.StartupPath & "\Tallano1.mdb")
			End If

			Dim ci As System.Globalization.CultureInfo = System.Globalization.CultureInfo.CurrentCulture
			' Cultures other than Dutch (any region) or en-US only get a warning; start-up
			' continues.
			If ci.TwoLetterISOLanguageName <> "nl" AndAlso ci.Name <> "en-US" Then
				MessageBox.Show("UW LANDINSTELLINGEN WORDEN NIET ONDERSTEUND!!!" + System.Environment.NewLine + System.Environment.NewLine + "GaldaRio Is alleen getest met de Nederlandse taal en Engels(Verenigde Staten)." _
				  + System.Environment.NewLine + "Een verdere eis is dat alleen met Euro`s en Dollars gewerkt kan worden. " + System.Environment.NewLine + System.Environment.NewLine + "Wij adviseren u met klem om GaldaRio te sluiten!.")
			End If

			' For en-US, a short date pattern without "yyyy" shows two-digit years, and the
			' message warns that end dates could be altered by accident.
			If ci.Name = "en-US" AndAlso System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern.Contains("yyyy") = False Then
				MessageBox.Show("WAARSCHUWING: KORTE DATUM NOTATIE TOONT DE EEUW NIET." + System.Environment.NewLine + System.Environment.NewLine + "Voor de huidige versie van GaldaRio is dat een ongeldige instelling!" + System.Environment.NewLine + "Dit kan onbedoelde mutaties van einddatums tot gevolg hebben." + System.Environment.NewLine + System.Environment.NewLine + "Wij adviseren u met klem om GaldaRio te sluiten!.")
			End If
			' Blocks until frm1 closes, after which Main returns and the process ends.
			Application.Run(frm1)
		End If

	End Sub


	''' <summary>
	''' Replaces GaldaRio.lnk on the desktop. Returns False only when the old shortcut cannot be
	''' deleted; a failure while creating shows a message but still returns True.
	''' </summary>
	Public Function CreateShortCutOnDesktop() As Boolean
		' Uses the Windows Script Host COM object to find the desktop folder and write a .lnk
		' file.
		Dim shell As New IWshRuntimeLibrary.WshShell()
		Dim sPCDirectory As String = Convert.ToString(shell.SpecialFolders.Item("Desktop"))
		Dim ShortcutFilename As String = sPCDirectory & "\\GaldaRio.lnk"
		If File.Exists(ShortcutFilename) Then
			Try
				File.Delete(ShortcutFilename)
			Catch ex As System.Exception
				Return False
			End Try
		End If

		Try
			Dim shortcut As IWshRuntimeLibrary.IWshShortcut
			shortcut = DirectCast(shell.CreateShortcut(ShortcutFilename), IWshRuntimeLibrary.IWshShortcut)
			shortcut.TargetPath = ConfigService.Current.ProgPath & "\GaldaRio.exe"
			shortcut.IconLocation = ConfigService.Current.ProgPath & "\Tallano.ico"
			shortcut.WindowStyle = 1
			shortcut.Description = "GaldaRio 9"
			shortcut.WorkingDirectory = ConfigService.Current.ProgPath
			shortcut.Arguments = ""
			shortcut.Save()
		Catch ex As System.Exception
			' The error message offers Yes/No, but the answer is not used and the function still
			' returns True.
			Boodschap.Show("Fout opgetreden bij aanmaken van een snelkoppeling.", MessageBoxButtons.YesNo, MessageBoxIcon.Error)
		End Try
		Return True
	End Function

	''' <summary>
	''' Returns True once a non-empty folder is chosen. This happens even when creating the
	''' subfolders fails; in that case the message is shown and DataPad is not saved.
	''' </summary>
	Public Function SelectDataDir() As Boolean
		Dim dm As New frmDataDir()
		Dim gd As String
		' Cancel, or OK with an empty text box, falls back to the saved DataPad. If that is empty
		' too, the result is False and pSubDir is left unchanged.
		If dm.ShowDialog() = DialogResult.OK Then
			gd = dm.txtLokatie.Text
		Else
			gd = ConfigService.Current.GetVariable(Of String)(DataPadSetter, "")
		End If
		If gd = "" Then
			gd = ConfigService.Current.GetVariable(Of String)(DataPadSetter, "")
		End If
		If gd = "" Then
			Return False
		End If
		pSubDir = gd

		Try
			If Not Directory.Exists(pSubDir & "\Facturen") Then
				MkDir(pSubDir & "\Facturen")
			End If
			If Not Directory.Exists(pSubDir & "\Polissen") Then
				MkDir(pSubDir & "\Polissen")
			End If
			If Not Directory.Exists(pSubDir & "\Export") Then
				MkDir(pSubDir & "\Export")
			End If
			ConfigService.Current.SetVariable(Of String)(DataPadSetter, pSubDir)
		Catch ex As Exception
			Boodschap.Show("Aanmaken documentmappen niet gelukt: " + ex.ToString(), "Melding aanmaken document mappen", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
		End Try
		Return True
	End Function

	'Functies voor de SQL-bewerkingen
	Public Function GetValue(ByVal query As String, ByVal def As Object) As Object
		Dim rc As Integer = 0
		Dim cmd As System.Data.OleDb.OleDbCommand = New System.Data.OleDb.OleDbCommand(query)
		Dim ret As Object = def
		cmd.Connection = Conn1
		Try
			Conn1.Open()
		Catch Ex As System.Data.OleDb.OleDbException
			rc = -1
		End Try
		If rc <> -1 Then
			Try
				Dim result As Object = cmd.ExecuteScalar
				If result Is Nothing Then
					rc = -1
				ElseIf Not IsDBNull(result) Then
					ret = result
				Else
					rc = -1
				End If
			Catch Ex As System.Data.OleDb.OleDbException
				rc = -1
			End Try
			Conn1.Close()
		End If
		If rc = -1 Then
			ret = def
		End If
		Return ret
	End Function

	''' <summary>
	''' The table is cleared first, so after an OleDb error the caller gets an empty table and 0.
	''' The adapter opens and closes Conn1 itself when the connection is closed.
	''' </summary>
	Public Function GetData(ByVal SQL As String, ByVal DT As DataTable) As Long
		GetData = 0
		Dim CMD As New System.Data.OleDb.OleDbDataAdapter(SQL, Conn1)
		DT.Clear()

		Try
			CMD.Fill(DT)
			GetData = DT.Rows.Count
		Catch e As System.Data.OleDb.OleDbException
			GetData = 0
		End Try
	End Function

	Public Function GetRecord(ByVal query As String) As DataRow
		Dim dt As New DataTable
		' The row count is used as a Boolean: 0 rows gives Nothing, while 3 rows gives the first
		' row.
		If GetData(query, dt) Then
			GetRecord = dt.Rows(0)
		Else
			GetRecord = Nothing
		End If
	End Function

	''' <summary>
	''' Returns the number of rows affected, or -1 when opening or executing fails.
	''' </summary>
	Public Function ExecSQL(ByVal query As String) As Integer
      Dim rc As Integer = 0
      Dim cmd As New System.Data.OleDb.OleDbCommand(query)

      cmd.Connection = Conn1
      Try
         Conn1.Open()
      Catch Ex As System.Data.OleDb.OleDbException
         rc = -1
      End Try

      If rc <> -1 Then
         Try
            rc = cmd.ExecuteNonQuery
         Catch Ex As System.Data.OleDb.OleDbException
            rc = -1
         End Try
      End If

      insertedIdentity = -1
      Dim s As String = query.Chars(1)

      ' The identity is read on the same open connection because @@IDENTITY is kept per
      ' connection. The test matches "INSERT" anywhere in the upper-cased text, not only at the
      ' start.
      If Not rc = -1 And query.Trim().ToUpper().IndexOf("INSERT") > -1 Then
         Try
            cmd.CommandText = "SELECT @@IDENTITY"
            Dim result As Object = cmd.ExecuteScalar
            If Not IsDBNull(result) Then
               insertedIdentity = CInt(result)
            Else
               insertedIdentity = -1
            End If
         Catch ex As Exception
            insertedIdentity = -1
         End Try
      End If
      ' A failed Close is ignored so the row count is still returned.
      Try
         Conn1.Close()
      Catch ex As Exception

      End Try
      Return rc
   End Function

	''' <summary>
	''' Moves each character code by 128 and then reverses the string. For example, "AB" (65, 66)
	''' becomes Chr(193) Chr(194), which is returned as Chr(194) Chr(193).
	''' </summary>
	Public Function Crypt(ByVal Text As String) As String
		Dim ASC2 As String = ""

		Dim Lengte As Integer = Len(Text)
		Dim X As Integer
		For X = 1 To Lengte
			If Asc(Mid(Text, X, 1)) < 128 Then
				ASC2 = CStr(Asc(Mid(Text, X, 1)) + 128)
			ElseIf Asc(Mid(Text, X, 1)) > 128 Then
				ASC2 = CStr(Asc(Mid(Text, X, 1)) - 128)
			End If
			Mid(Text, X, 1) = Chr(CInt(ASC2))
		Next X

		Text = StrReverse(Text)
		Return (Text)
	End Function

	''' <summary>
	''' Subtracts 2000 from the year, then computes Week + Int((Jaar*Licentie + Maand*Licentie) /
	''' Week) and compares the registration with the last five characters of that number. For
	''' example, licence 7, year 2010, month 3 and week 2 give 2 + Int(91/2) = 47, so only "47"
	''' matches.
	''' </summary>
	Private Function CheckReg(ByVal Licentie As Integer, ByVal registratie As String, ByVal Jaar As Integer, ByVal Maand As Integer, ByVal Week As Integer) As Boolean
		Jaar = Jaar - 2000
		Dim CheckNum As Double = Week + Int((Jaar * Licentie + Maand * Licentie) / Week)
		Dim vs As String = Right(CheckNum, 5)
		If registratie = Right(CheckNum, 5) Then
			Return True
		Else
			Return False
		End If
	End Function

	''' <summary>
	''' Maps each digit to a letter, with 1..9 becoming a..i and 0 becoming j, so "105" becomes
	''' "aje". NumericCode reverses this mapping.
	''' </summary>
	Public Function AlphaCode(ByVal Text As String) As String
		Dim ASC2 As String = ""
		Dim Lengte As Integer = Len(Text)
		Dim X As Integer
		For X = 1 To Lengte
			Select Case Mid(Text, X, 1)
				Case 0
					ASC2 = "j"
				Case 1
					ASC2 = "a"
				Case 2
					ASC2 = "b"
				Case 3
					ASC2 = "c"
				Case 4
					ASC2 = "d"
				Case 5
					ASC2 = "e"
				Case 6
					ASC2 = "f"
				Case 7
					ASC2 = "g"
				Case 8
					ASC2 = "h"
				Case 9
					ASC2 = "i"
			End Select
			Mid(Text, X, 1) = ASC2
		Next X
		Return (Text)
	End Function

	''' <summary>
	''' Letters a..i become 1..9 and j becomes 0, so "aje" returns "105".
	''' </summary>
	Public Function NumericCode(ByVal text As String) As String
		Dim ASC2 As String = ""
		Dim Lengte As Integer = Len(text)
		Dim X As Integer
		For X = 1 To Lengte
			Select Case Mid(text, X, 1)
				Case "j"
					ASC2 = "0"
				Case "a"
					ASC2 = "1"
				Case "b"
					ASC2 = "2"
				Case "c"
					ASC2 = "3"
				Case "d"
					ASC2 = "4"
				Case "e"
					ASC2 = "5"
				Case "f"
					ASC2 = "6"
				Case "g"
					ASC2 = "7"
				Case "h"
					ASC2 = "8"
				Case "i"
					ASC2 = "9"
			End Select
			Mid(text, X, 1) = ASC2
		Next X
		Return (text)
	End Function

   ''' <summary>
   ''' Returns def when obj compares equal to Nothing under VB's loose comparison rules; otherwise
   ''' obj is returned unchanged.
   ''' </summary>
   Public Function NullValue(ByVal obj As Object, ByVal def As Object) As Object
      If (obj = Nothing) Then
         Return def
      Else
         Return obj
      End If
   End Function

End Module
