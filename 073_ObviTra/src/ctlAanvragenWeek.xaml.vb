Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Threading
Imports BRANODEX.Services.Verlof
Imports ObviTra.Verlof
Imports ObviTra.Verlof.VerlofAanvragen

Partial Public Class LeaveRequestWindow
    Inherits System.Windows.Window

#Region "xaml controls"

    ''' <summary>
    ''' The day checkboxes run 1219 to 1242 with no gaps, 24 in all. Because these fields are
    ''' WithEvents, assigning a different control to one moves any Handles-wired handlers from the
    ''' old control to the new one.
    ''' </summary>
    Friend WithEvents LeaveDay1219CheckBox As CheckBox
    ''' <summary>
    ''' Each of these fields stays Nothing until a control is assigned to it, so any code that reads
    ''' one earlier gets a NullReferenceException.
    ''' </summary>
    Friend WithEvents LeaveDay1220CheckBox As CheckBox
    Friend WithEvents LeaveDay1221CheckBox As CheckBox
    Friend WithEvents LeaveDay1222CheckBox As CheckBox
    Friend WithEvents LeaveDay1223CheckBox As CheckBox
    Friend WithEvents LeaveDay1224CheckBox As CheckBox
    Friend WithEvents LeaveDay1225CheckBox As CheckBox
    Friend WithEvents LeaveDay1226CheckBox As CheckBox
    Friend WithEvents LeaveDay1227CheckBox As CheckBox
    Friend WithEvents LeaveDay1228CheckBox As CheckBox
    Friend WithEvents LeaveDay1229CheckBox As CheckBox
    Friend WithEvents LeaveDay1230CheckBox As CheckBox
    Friend WithEvents LeaveDay1231CheckBox As CheckBox
    Friend WithEvents LeaveDay1232CheckBox As CheckBox
    Friend WithEvents LeaveDay1233CheckBox As CheckBox
    Friend WithEvents LeaveDay1234CheckBox As CheckBox
    Friend WithEvents LeaveDay1235CheckBox As CheckBox
    Friend WithEvents LeaveDay1236CheckBox As CheckBox
    Friend WithEvents LeaveDay1237CheckBox As CheckBox
    Friend WithEvents LeaveDay1238CheckBox As CheckBox
    Friend WithEvents LeaveDay1239CheckBox As CheckBox
    Friend WithEvents LeaveDay1240CheckBox As CheckBox
    Friend WithEvents LeaveDay1241CheckBox As CheckBox
    Friend WithEvents LeaveDay1242CheckBox As CheckBox
    ''' <summary>
    ''' Because these fields are Friend, any code in the same assembly can read or replace them, not
    ''' only this window.
    ''' </summary>
    Friend WithEvents txtWeekInfo_Copy2 As TextBlock
    ''' <summary>
    ''' A GridViewColumn is not a UIElement, so unlike the TextBlocks around it, it has no
    ''' Visibility or layout of its own. It only describes one column of a GridView shown inside a
    ''' ListView.
    ''' </summary>
    Friend WithEvents celAanvragenJaar2 As GridViewColumn
    Friend WithEvents txtInfoTekst_Copy40 As TextBlock
    ''' <summary>
    ''' WPF makes RadioButtons mutually exclusive when they share a GroupName, or share a parent if
    ''' no GroupName is set. Checking this one therefore unchecks its siblings.
    ''' </summary>
    Friend WithEvents optVerlofUren As RadioButton
    Friend WithEvents txtWeekInfo_Copy As TextBlock
    Friend WithEvents txtFunctie As TextBlock

#End Region

End Class
