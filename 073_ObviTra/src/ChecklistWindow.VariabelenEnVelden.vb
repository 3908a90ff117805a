' Declares the state that ChecklistWindow works with: two BRANODEX.DataBase handles, two DataTable
' fields, a Boolean flag, a link back to a PersonnelCardWindow, and the WPF elements of the
' checklist layout. The controls are grouped by section, and each section is a run of CheckBox
' fields. Four of the five sections also have a Grid field. Every control field is declared
' WithEvents, so handlers in this class that use Handles clauses are attached to whatever instance
' the field holds at the time.
Imports System
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives

Partial Public Class ChecklistWindow
    Inherits System.Windows.Window

#Region "Variables"
    ''' <summary>
    ''' A class-level Dim makes these fields Private, the same as the explicitly Private fields
    ''' below, so only code inside ChecklistWindow can reach them.
    ''' </summary>
    Dim _dataBase As BRANODEX.DataBase
    Dim PMdb2 As BRANODEX.DataBase

    ''' <summary>
    ''' Both tables start as Nothing. Code that reads rows or columns from them must run after they
    ''' have been assigned, or the member access throws a NullReferenceException.
    ''' </summary>
    Private _dataTable As DataTable
    Private PMdtAanvraagDatums As DataTable

    ''' <summary>
    ''' A Boolean field defaults to False, so until code assigns it, any test of this flag takes its
    ''' False branch.
    ''' </summary>
    Private bBeheerder As Boolean

    ''' <summary>
    ''' This field is Public so that code outside the window can set it. It stays Nothing until a
    ''' PersonnelCardWindow is assigned, and any member access through it while it is Nothing
    ''' throws.
    ''' </summary>
    Public parentFormPersoneelsKaart As PersonnelCardWindow
#End Region

    ''' <summary>
    ''' This field is typed as ChecklistWindow itself, so it can hold this window or another
    ''' instance. Because it is WithEvents, handlers declared with Handles on this field follow the
    ''' instance stored here. Assigning a different window detaches them from the old instance and
    ''' attaches them to the new one.
    ''' </summary>
    Friend WithEvents frmVerlofBeoordelen As ChecklistWindow
    ''' <summary>
    ''' Friend access lets other code in the same assembly reach these controls directly, not just
    ''' this class.
    ''' </summary>
    Friend WithEvents LayoutRoot As Grid
    Friend WithEvents lblVerlofverantwoordelijke As TextBlock

    ''' <summary>
    ''' Section 1 has no Grid field of its own. After the 01 digits, its names carry indices from 29
    ''' to 42, which gives 14 boxes.
    ''' </summary>
    Friend WithEvents Section1CheckBox0129 As CheckBox
    Friend WithEvents Section1CheckBox0130 As CheckBox
    Friend WithEvents Section1CheckBox0131 As CheckBox
    Friend WithEvents Section1CheckBox0132 As CheckBox
    Friend WithEvents Section1CheckBox0133 As CheckBox
    Friend WithEvents Section1CheckBox0134 As CheckBox
    Friend WithEvents Section1CheckBox0135 As CheckBox
    Friend WithEvents Section1CheckBox0136 As CheckBox
    Friend WithEvents Section1CheckBox0137 As CheckBox
    Friend WithEvents Section1CheckBox0138 As CheckBox
    Friend WithEvents Section1CheckBox0139 As CheckBox
    Friend WithEvents Section1CheckBox0140 As CheckBox
    Friend WithEvents Section1CheckBox0141 As CheckBox
    Friend WithEvents Section1CheckBox0142 As CheckBox

    ''' <summary>
    ''' After the 02 digits the index runs from 1 to 42 without zero padding. So
    ''' Section2CheckBox0210 is item 10 and comes after Section2CheckBox029, item 9. The section
    ''' holds 42 boxes.
    ''' </summary>
    Friend WithEvents Section2Grid As Grid
    Friend WithEvents Section2CheckBox021 As CheckBox
    Friend WithEvents Section2CheckBox022 As CheckBox
    Friend WithEvents Section2CheckBox023 As CheckBox
    Friend WithEvents Section2CheckBox024 As CheckBox
    Friend WithEvents Section2CheckBox025 As CheckBox
    Friend WithEvents Section2CheckBox026 As CheckBox
    Friend WithEvents Section2CheckBox027 As CheckBox
    Friend WithEvents Section2CheckBox028 As CheckBox
    Friend WithEvents Section2CheckBox029 As CheckBox
    Friend WithEvents Section2CheckBox0210 As CheckBox
    Friend WithEvents Section2CheckBox0211 As CheckBox
    Friend WithEvents Section2CheckBox0212 As CheckBox
    Friend WithEvents Section2CheckBox0213 As CheckBox
    Friend WithEvents Section2CheckBox0214 As CheckBox
    Friend WithEvents Section2CheckBox0215 As CheckBox
    Friend WithEvents Section2CheckBox0216 As CheckBox
    Friend WithEvents Section2CheckBox0217 As CheckBox
    Friend WithEvents Section2CheckBox0218 As CheckBox
    Friend WithEvents Section2CheckBox0219 As CheckBox
    Friend WithEvents Section2CheckBox0220 As CheckBox
    Friend WithEvents Section2CheckBox0221 As CheckBox
    Friend WithEvents Section2CheckBox0222 As CheckBox
    Friend WithEvents Section2CheckBox0223 As CheckBox
    Friend WithEvents Section2CheckBox0224 As CheckBox
    Friend WithEvents Section2CheckBox0225 As CheckBox
    Friend WithEvents Section2CheckBox0226 As CheckBox
    Friend WithEvents Section2CheckBox0227 As CheckBox
    Friend WithEvents Section2CheckBox0228 As CheckBox
    Friend WithEvents Section2CheckBox0229 As CheckBox
    Friend WithEvents Section2CheckBox0230 As CheckBox
    Friend WithEvents Section2CheckBox0231 As CheckBox
    Friend WithEvents Section2CheckBox0232 As CheckBox
    Friend WithEvents Section2CheckBox0233 As CheckBox
    Friend WithEvents Section2CheckBox0234 As CheckBox
    Friend WithEvents Section2CheckBox0235 As CheckBox
    Friend WithEvents Section2CheckBox0236 As CheckBox
    Friend WithEvents Section2CheckBox0237 As CheckBox
    Friend WithEvents Section2CheckBox0238 As CheckBox
    Friend WithEvents Section2CheckBox0239 As CheckBox
    Friend WithEvents Section2CheckBox0240 As CheckBox
    Friend WithEvents Section2CheckBox0241 As CheckBox
    Friend WithEvents Section2CheckBox0242 As CheckBox

    ''' <summary>
    ''' Section 3 uses the same scheme with the 03 digits and indices 1 to 13, so
    ''' Section3CheckBox0310 comes after Section3CheckBox039.
    ''' </summary>
    Friend WithEvents Section3Grid As Grid
    Friend WithEvents Section3CheckBox031 As CheckBox
    Friend WithEvents Section3CheckBox032 As CheckBox
    Friend WithEvents Section3CheckBox033 As CheckBox
    Friend WithEvents Section3CheckBox034 As CheckBox
    Friend WithEvents Section3CheckBox035 As CheckBox
    Friend WithEvents Section3CheckBox036 As CheckBox
    Friend WithEvents Section3CheckBox037 As CheckBox
    Friend WithEvents Section3CheckBox038 As CheckBox
    Friend WithEvents Section3CheckBox039 As CheckBox
    Friend WithEvents Section3CheckBox0310 As CheckBox
    Friend WithEvents Section3CheckBox0311 As CheckBox
    Friend WithEvents Section3CheckBox0312 As CheckBox
    Friend WithEvents Section3CheckBox0313 As CheckBox


    ''' <summary>
    ''' From here on the grid name puts the section number last, and the boxes are numbered CheckN
    ''' from 1 to 42. This section has the same box count as Section 2.
    ''' </summary>
    Friend WithEvents SectionGrid05 As Grid
    Friend WithEvents Section05Check1 As CheckBox
    Friend WithEvents Section05Check2 As CheckBox
    Friend WithEvents Section05Check3 As CheckBox
    Friend WithEvents Section05Check4 As CheckBox
    Friend WithEvents Section05Check5 As CheckBox
    Friend WithEvents Section05Check6 As CheckBox
    Friend WithEvents Section05Check7 As CheckBox
    Friend WithEvents Section05Check8 As CheckBox
    Friend WithEvents Section05Check9 As CheckBox
    Friend WithEvents Section05Check10 As CheckBox
    Friend WithEvents Section05Check11 As CheckBox
    Friend WithEvents Section05Check12 As CheckBox
    Friend WithEvents Section05Check13 As CheckBox
    Friend WithEvents Section05Check14 As CheckBox
    Friend WithEvents Section05Check15 As CheckBox
    Friend WithEvents Section05Check16 As CheckBox
    Friend WithEvents Section05Check17 As CheckBox
    Friend WithEvents Section05Check18 As CheckBox
    Friend WithEvents Section05Check19 As CheckBox
    Friend WithEvents Section05Check20 As CheckBox
    Friend WithEvents Section05Check21 As CheckBox
    Friend WithEvents Section05Check22 As CheckBox
    Friend WithEvents Section05Check23 As CheckBox
    Friend WithEvents Section05Check24 As CheckBox
    Friend WithEvents Section05Check25 As CheckBox
    Friend WithEvents Section05Check26 As CheckBox
    Friend WithEvents Section05Check27 As CheckBox
    Friend WithEvents Section05Check28 As CheckBox
    Friend WithEvents Section05Check29 As CheckBox
    Friend WithEvents Section05Check30 As CheckBox
    Friend WithEvents Section05Check31 As CheckBox
    Friend WithEvents Section05Check32 As CheckBox
    Friend WithEvents Section05Check33 As CheckBox
    Friend WithEvents Section05Check34 As CheckBox
    Friend WithEvents Section05Check35 As CheckBox
    Friend WithEvents Section05Check36 As CheckBox
    Friend WithEvents Section05Check37 As CheckBox
    Friend WithEvents Section05Check38 As CheckBox
    Friend WithEvents Section05Check39 As CheckBox
    Friend WithEvents Section05Check40 As CheckBox
    Friend WithEvents Section05Check41 As CheckBox
    Friend WithEvents Section05Check42 As CheckBox

    ''' <summary>
    ''' Section 6 follows the Section05 naming with 27 boxes, Check1 through Check27.
    ''' </summary>
    Friend WithEvents SectionGrid06 As Grid
    Friend WithEvents Section06Check1 As CheckBox
    Friend WithEvents Section06Check2 As CheckBox
    Friend WithEvents Section06Check3 As CheckBox
    Friend WithEvents Section06Check4 As CheckBox
    Friend WithEvents Section06Check5 As CheckBox
    Friend WithEvents Section06Check6 As CheckBox
    Friend WithEvents Section06Check7 As CheckBox
    Friend WithEvents Section06Check8 As CheckBox
    Friend WithEvents Section06Check9 As CheckBox
    Friend WithEvents Section06Check10 As CheckBox
    Friend WithEvents Section06Check11 As CheckBox
    Friend WithEvents Section06Check12 As CheckBox
    Friend WithEvents Section06Check13 As CheckBox
    Friend WithEvents Section06Check14 As CheckBox
    Friend WithEvents Section06Check15 As CheckBox
    Friend WithEvents Section06Check16 As CheckBox
    Friend WithEvents Section06Check17 As CheckBox
    Friend WithEvents Section06Check18 As CheckBox
    Friend WithEvents Section06Check19 As CheckBox
    Friend WithEvents Section06Check20 As CheckBox
    Friend WithEvents Section06Check21 As CheckBox
    Friend WithEvents Section06Check22 As CheckBox
    Friend WithEvents Section06Check23 As CheckBox
    Friend WithEvents Section06Check24 As CheckBox
    Friend WithEvents Section06Check25 As CheckBox
    Friend WithEvents Section06Check26 As CheckBox
    Friend WithEvents Section06Check27 As CheckBox







End Class
