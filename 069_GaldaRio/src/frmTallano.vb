' Holds the shared state of a Windows form that works with OleDb data: a data adapter, data
' tables, a current row with its index, a set of Boolean flags, remembered keys, and the menu,
' panel and grid-column controls. The class is Partial and declares only fields, so every value
' starts at its type's default until something assigns it: False for the Booleans, 0 for the
' Integers, Keys.None for the keys and Nothing for every reference.
Imports System.Data.OleDb

Imports PM.Base.My.Resources.resBase
Imports PM.Base.My.Resources.resColumnLabels
Imports PM.Base.My.Resources.resBaseBeheerder
Imports PM.Base.My.Resources.resMessageBoxTexts
Imports BRANODEX.Configuration.AppConfiguration

Partial Public Class frmTallano
    Inherits System.Windows.Forms.Form
#Region "Klasse velden"

    ''' <summary>
    ''' tTallano and mTallano are separate DataTable references, and both are Nothing until assigned.
    ''' Assigning a table to one field does not change the other.
    ''' </summary>
    Dim tTallano As DataTable
    ''' <summary>
    ''' A field declared with Dim at class level is Private, so only this class can set
    ''' loadingTallano. It starts as False.
    ''' </summary>
    Dim loadingTallano As Boolean
    ''' <summary>
    ''' The single As clause types both lastkey and shiftkey as Keys, and both start as Keys.None.
    ''' </summary>
    Dim lastkey, shiftkey As Keys

    Dim InGoField As Boolean
    ''' <summary>
    ''' The array is Nothing and has no length until something assigns it. Code that reads
    ''' tabKeyElements before then gets a null reference.
    ''' </summary>
    Dim tabKeyElements() As Control

    Dim nieuwActief As Boolean
    ''' <summary>
    ''' pRelId is the only Public field here, so any code holding the form can set it, for example
    ''' before showing the form. It starts as Nothing, not an empty string.
    ''' </summary>
    Public pRelId As String

    ''' <summary>
    ''' The adapter is Nothing until it is created. Until then, calls such as Fill or Update on it
    ''' fail.
    ''' </summary>
    Dim DA1 As OleDbDataAdapter
    Dim mTallano As DataTable
    Dim Dirty As Boolean
    Dim execListEvent As Boolean
    Dim selVeld1 As String
    Dim selVeld2 As String
    Dim listActivated As Boolean
    ''' <summary>
    ''' gekozenKaart holds a reference to a ListViewItem rather than an index. It is Nothing until
    ''' an item is stored in it.
    ''' </summary>
    Dim gekozenKaart As ListViewItem
    Dim alreadyActivated As Boolean
    ''' <summary>
    ''' These column fields have no WithEvents, so a Handles clause cannot bind to their events. Any
    ''' handler must be attached with AddHandler.
    ''' </summary>
    Private cCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Private cActivum As System.Windows.Forms.DataGridViewTextBoxColumn
    Private cStatus As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' A Windows.Forms Timer raises Tick on the UI thread. Because aTimer has no WithEvents, its
    ''' Tick handler can only be attached with AddHandler.
    ''' </summary>
    Private aTimer As System.Windows.Forms.Timer
    ''' <summary>
    ''' WithEvents lets methods bind to these controls' events with Handles clauses. Friend makes
    ''' the controls reachable from other code in the same assembly.
    ''' </summary>
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
#End Region
    ''' <summary>
    ''' The #Region markers only fold code in the editor, so declarations after #End Region behave
    ''' exactly like the ones inside it.
    ''' </summary>
    Friend WithEvents AccordeerDezeTallanoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AccoordOpheffenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents VerwijderKaartToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NieuwActivumToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' A DialogResult field starts as DialogResult.None, which is 0.
    ''' </summary>
    Private result As DialogResult
    Private currentRecord As DataRow
    Private checkTable As DataTable
    ''' <summary>
    ''' currentRecordIndex starts at 0, which is also the index of a first row. Its value alone
    ''' cannot tell "not yet set" apart from "first row".
    ''' </summary>
    Private currentRecordIndex As Integer
    ' De volgende variabele bevat de werkelijke rij waar we ons op bevinden 
    ' in de grid.
    Private currentGridRecord As Integer
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents BewarenWijzigingenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BeheerMutatiesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BeheerDocumentenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AfschrijfstaatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BedrijfseconomiscToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PerPeriodeschermToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OorspronkelijkhistorischToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExtraToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BoekwaardeFinancieelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BoekwaardeBedrijfseconomischToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpmerkingenAlgemeenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents AfschtijfstaatFiscaalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents Panel15 As System.Windows.Forms.Panel
    Friend WithEvents Panel14 As System.Windows.Forms.Panel
    Friend WithEvents Panel13 As System.Windows.Forms.Panel
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents Panel16 As System.Windows.Forms.Panel
    Friend WithEvents Panel18 As System.Windows.Forms.Panel
    Friend WithEvents pnlEconomisch As System.Windows.Forms.Panel
    Friend WithEvents Panel22 As System.Windows.Forms.Panel
    Friend WithEvents Panel24 As System.Windows.Forms.Panel
    Friend WithEvents Panel25 As System.Windows.Forms.Panel
    Friend WithEvents OpslaanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NieuwActivumToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AccorderenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AccoordOpheffenToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AfvoerenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VerwijderKaartToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel29 As System.Windows.Forms.Panel
    Dim skipDatePickerEvent As Boolean 'voorkomt dat een datapickerEvent een recursieve lus start
#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer


#End Region

    ''' <summary>
    ''' Like the other Dim Boolean fields, inLeaveField starts as False.
    ''' </summary>
    Dim inLeaveField As Boolean
End Class
