' Declares the controls of a window: one grid with forty-two check boxes for the second section
' and one grid with twenty-eight check boxes for the third. Each field is Friend WithEvents, so
' methods of this partial class can react to its events through Handles clauses, and assigning a
' new control to a field moves those handlers to the new control. Every field holds Nothing until
' it is assigned, so reading one earlier raises a NullReferenceException.
Imports System.Windows.Controls

Partial Public Class SickLeavePlanningWindow

    Inherits System.Windows.Window

    ''' <summary>
    ''' Grid of section two; it is declared WithEvents like the check boxes, so its own events can
    ''' be handled by a Handles clause in this class too.
    ''' </summary>
    Friend WithEvents Section2Grid As Grid
    ''' <summary>
    ''' Numbering runs from 1 to 42 with no gaps. The fields are separate members, not an array, so
    ''' code that works on them as a series must name each one or look it up by its name.
    ''' </summary>
    Friend WithEvents Section2Check1 As CheckBox
    Friend WithEvents Section2Check2 As CheckBox
    Friend WithEvents Section2Check3 As CheckBox
    Friend WithEvents Section2Check4 As CheckBox
    Friend WithEvents Section2Check5 As CheckBox
    Friend WithEvents Section2Check6 As CheckBox
    Friend WithEvents Section2Check7 As CheckBox
    Friend WithEvents Section2Check8 As CheckBox
    Friend WithEvents Section2Check9 As CheckBox
    Friend WithEvents Section2Check10 As CheckBox
    Friend WithEvents Section2Check11 As CheckBox
    Friend WithEvents Section2Check12 As CheckBox
    Friend WithEvents Section2Check13 As CheckBox
    Friend WithEvents Section2Check14 As CheckBox
    Friend WithEvents Section2Check15 As CheckBox
    Friend WithEvents Section2Check16 As CheckBox
    Friend WithEvents Section2Check17 As CheckBox
    Friend WithEvents Section2Check18 As CheckBox
    Friend WithEvents Section2Check19 As CheckBox
    Friend WithEvents Section2Check20 As CheckBox
    Friend WithEvents Section2Check21 As CheckBox
    Friend WithEvents Section2Check22 As CheckBox
    Friend WithEvents Section2Check23 As CheckBox
    Friend WithEvents Section2Check24 As CheckBox
    Friend WithEvents Section2Check25 As CheckBox
    Friend WithEvents Section2Check26 As CheckBox
    Friend WithEvents Section2Check27 As CheckBox
    Friend WithEvents Section2Check28 As CheckBox
    Friend WithEvents Section2Check29 As CheckBox
    Friend WithEvents Section2Check30 As CheckBox
    Friend WithEvents Section2Check31 As CheckBox
    Friend WithEvents Section2Check32 As CheckBox
    Friend WithEvents Section2Check33 As CheckBox
    Friend WithEvents Section2Check34 As CheckBox
    Friend WithEvents Section2Check35 As CheckBox
    Friend WithEvents Section2Check36 As CheckBox
    Friend WithEvents Section2Check37 As CheckBox
    Friend WithEvents Section2Check38 As CheckBox
    Friend WithEvents Section2Check39 As CheckBox
    Friend WithEvents Section2Check40 As CheckBox
    Friend WithEvents Section2Check41 As CheckBox
    Friend WithEvents Section2Check42 As CheckBox
    ''' <summary>
    ''' Section three repeats the same pattern with its own grid and a shorter run of check boxes, 1
    ''' to 28, so a loop sized for section two would go fourteen past its end.
    ''' </summary>
    Friend WithEvents Section3Grid As Grid
    Friend WithEvents Section3Check1 As CheckBox
    Friend WithEvents Section3Check2 As CheckBox
    Friend WithEvents Section3Check3 As CheckBox
    Friend WithEvents Section3Check4 As CheckBox
    Friend WithEvents Section3Check5 As CheckBox
    Friend WithEvents Section3Check6 As CheckBox
    Friend WithEvents Section3Check7 As CheckBox
    Friend WithEvents Section3Check8 As CheckBox
    Friend WithEvents Section3Check9 As CheckBox
    Friend WithEvents Section3Check10 As CheckBox
    Friend WithEvents Section3Check11 As CheckBox
    Friend WithEvents Section3Check12 As CheckBox
    Friend WithEvents Section3Check13 As CheckBox
    Friend WithEvents Section3Check14 As CheckBox
    Friend WithEvents Section3Check15 As CheckBox
    Friend WithEvents Section3Check16 As CheckBox
    Friend WithEvents Section3Check17 As CheckBox
    Friend WithEvents Section3Check18 As CheckBox
    Friend WithEvents Section3Check19 As CheckBox
    Friend WithEvents Section3Check20 As CheckBox
    Friend WithEvents Section3Check21 As CheckBox
    Friend WithEvents Section3Check22 As CheckBox
    Friend WithEvents Section3Check23 As CheckBox
    Friend WithEvents Section3Check24 As CheckBox
    Friend WithEvents Section3Check25 As CheckBox
    Friend WithEvents Section3Check26 As CheckBox
    Friend WithEvents Section3Check27 As CheckBox
    ''' <summary>
    ''' Last field of the class; a further check box needs its own field here with the next number,
    ''' since the declarations offer no collection to add it to.
    ''' </summary>
    Friend WithEvents Section3Check28 As CheckBox
End Class
