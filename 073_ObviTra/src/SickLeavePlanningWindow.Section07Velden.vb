' Declares the WPF grid and check-box fields for two sections of the sick-leave planning window,
' as one part of a partial class whose other parts share these fields. Each field is Friend
' WithEvents, so a Handles clause anywhere in the class binds to whatever control the field
' currently holds, and assigning a different control to the field moves those handlers to it. The
' fields start as Nothing, so code that reads a box's state must run only after the field has been
' assigned, or it throws a NullReferenceException.
Partial Public Class SickLeavePlanningWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' This holds only a reference to the grid; nothing here links the grid to the check boxes
    ''' below, so their placement comes from whatever code assigns them.
    ''' </summary>
    Friend WithEvents Section07Grid As System.Windows.Controls.Grid
    ''' <summary>
    ''' Section 7 numbers its boxes with two digits from 01 to 42, 42 fields in all; the zero
    ''' padding keeps the names in numeric order when sorted, so the next box would be
    ''' Section07Check43.
    ''' </summary>
    Friend WithEvents Section07Check01 As System.Windows.Controls.CheckBox
    Friend WithEvents Section07Check02 As System.Windows.Controls.CheckBox
    Friend WithEvents Section07Check03 As System.Windows.Controls.CheckBox
    Friend WithEvents Section07Check04 As System.Windows.Controls.CheckBox
    Friend WithEvents Section07Check05 As System.Windows.Controls.CheckBox
    Friend WithEvents Section07Check06 As System.Windows.Controls.CheckBox
    Friend WithEvents Section07Check07 As System.Windows.Controls.CheckBox
    Friend WithEvents Section07Check08 As System.Windows.Controls.CheckBox
    Friend WithEvents Section07Check09 As System.Windows.Controls.CheckBox
    Friend WithEvents Section07Check10 As System.Windows.Controls.CheckBox
    Friend WithEvents Section07Check11 As System.Windows.Controls.CheckBox
    Friend WithEvents Section07Check12 As System.Windows.Controls.CheckBox
    Friend WithEvents Section07Check13 As System.Windows.Controls.CheckBox
    Friend WithEvents Section07Check14 As System.Windows.Controls.CheckBox
    Friend WithEvents Section07Check15 As System.Windows.Controls.CheckBox
    Friend WithEvents Section07Check16 As System.Windows.Controls.CheckBox
    Friend WithEvents Section07Check17 As System.Windows.Controls.CheckBox
    Friend WithEvents Section07Check18 As System.Windows.Controls.CheckBox
    Friend WithEvents Section07Check19 As System.Windows.Controls.CheckBox
    Friend WithEvents Section07Check20 As System.Windows.Controls.CheckBox
    Friend WithEvents Section07Check21 As System.Windows.Controls.CheckBox
    Friend WithEvents Section07Check22 As System.Windows.Controls.CheckBox
    Friend WithEvents Section07Check23 As System.Windows.Controls.CheckBox
    Friend WithEvents Section07Check24 As System.Windows.Controls.CheckBox
    Friend WithEvents Section07Check25 As System.Windows.Controls.CheckBox
    Friend WithEvents Section07Check26 As System.Windows.Controls.CheckBox
    Friend WithEvents Section07Check27 As System.Windows.Controls.CheckBox
    Friend WithEvents Section07Check28 As System.Windows.Controls.CheckBox
    Friend WithEvents Section07Check29 As System.Windows.Controls.CheckBox
    Friend WithEvents Section07Check30 As System.Windows.Controls.CheckBox
    Friend WithEvents Section07Check31 As System.Windows.Controls.CheckBox
    Friend WithEvents Section07Check32 As System.Windows.Controls.CheckBox
    Friend WithEvents Section07Check33 As System.Windows.Controls.CheckBox
    Friend WithEvents Section07Check34 As System.Windows.Controls.CheckBox
    Friend WithEvents Section07Check35 As System.Windows.Controls.CheckBox
    Friend WithEvents Section07Check36 As System.Windows.Controls.CheckBox
    Friend WithEvents Section07Check37 As System.Windows.Controls.CheckBox
    Friend WithEvents Section07Check38 As System.Windows.Controls.CheckBox
    Friend WithEvents Section07Check39 As System.Windows.Controls.CheckBox
    Friend WithEvents Section07Check40 As System.Windows.Controls.CheckBox
    Friend WithEvents Section07Check41 As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' This is the highest section 7 number. Renaming or renumbering these fields also changes the
    ''' names that Handles clauses and other parts of the class use, and a stale name stops the
    ''' build.
    ''' </summary>
    Friend WithEvents Section07Check42 As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' Section 8 follows the same pattern as section 7, with its own grid reference and its own
    ''' numbered boxes.
    ''' </summary>
    Friend WithEvents Section08Grid As System.Windows.Controls.Grid
    ''' <summary>
    ''' Section 8 runs from 01 to 27, 27 fields, compared with section 7's 42, so an index that fits
    ''' one section does not always fit the other.
    ''' </summary>
    Friend WithEvents Section08Check01 As System.Windows.Controls.CheckBox
    Friend WithEvents Section08Check02 As System.Windows.Controls.CheckBox
    Friend WithEvents Section08Check03 As System.Windows.Controls.CheckBox
    Friend WithEvents Section08Check04 As System.Windows.Controls.CheckBox
    Friend WithEvents Section08Check05 As System.Windows.Controls.CheckBox
    Friend WithEvents Section08Check06 As System.Windows.Controls.CheckBox
    Friend WithEvents Section08Check07 As System.Windows.Controls.CheckBox
    Friend WithEvents Section08Check08 As System.Windows.Controls.CheckBox
    Friend WithEvents Section08Check09 As System.Windows.Controls.CheckBox
    Friend WithEvents Section08Check10 As System.Windows.Controls.CheckBox
    Friend WithEvents Section08Check11 As System.Windows.Controls.CheckBox
    Friend WithEvents Section08Check12 As System.Windows.Controls.CheckBox
    Friend WithEvents Section08Check13 As System.Windows.Controls.CheckBox
    Friend WithEvents Section08Check14 As System.Windows.Controls.CheckBox
    Friend WithEvents Section08Check15 As System.Windows.Controls.CheckBox
    Friend WithEvents Section08Check16 As System.Windows.Controls.CheckBox
    Friend WithEvents Section08Check17 As System.Windows.Controls.CheckBox
    Friend WithEvents Section08Check18 As System.Windows.Controls.CheckBox
    Friend WithEvents Section08Check19 As System.Windows.Controls.CheckBox
    Friend WithEvents Section08Check20 As System.Windows.Controls.CheckBox
    Friend WithEvents Section08Check21 As System.Windows.Controls.CheckBox
    Friend WithEvents Section08Check22 As System.Windows.Controls.CheckBox
    Friend WithEvents Section08Check23 As System.Windows.Controls.CheckBox
    Friend WithEvents Section08Check24 As System.Windows.Controls.CheckBox
    Friend WithEvents Section08Check25 As System.Windows.Controls.CheckBox
    Friend WithEvents Section08Check26 As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' This is the last field in this part. A WithEvents field that is never assigned stays
    ''' Nothing, so no Handles procedure tied to it ever runs.
    ''' </summary>
    Friend WithEvents Section08Check27 As System.Windows.Controls.CheckBox

End Class
