Namespace FenriRaUren
Partial Public Class TimeRegistrationWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' WithEvents lets a method in any part of this partial class handle these controls' events
    ''' through a Handles clause, and Friend makes the fields reachable across the assembly.
    ''' </summary>
    Friend WithEvents recTotaal As System.Windows.Shapes.Rectangle
    Friend WithEvents txtTotaal As System.Windows.Controls.TextBlock
    Friend WithEvents txtTotaalContractUren As System.Windows.Controls.TextBlock
    Friend WithEvents txtTotaalGeregistreerdeUren As System.Windows.Controls.TextBlock
    Friend WithEvents txtTotaalGeregistreerdeUrenAnaloog As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' One Handles clause can list several of these check boxes so they share a single handler.
    ''' </summary>
    Friend WithEvents chkMaBlokkade As System.Windows.Controls.CheckBox
    Friend WithEvents chkDiBlokkade As System.Windows.Controls.CheckBox
    Friend WithEvents chkWoBlokkade As System.Windows.Controls.CheckBox
    Friend WithEvents chkDoBlokkade As System.Windows.Controls.CheckBox
    Friend WithEvents chkVrBlokkade As System.Windows.Controls.CheckBox
    Friend WithEvents chkZaBlokkade As System.Windows.Controls.CheckBox
    Friend WithEvents chkZoBlokkade As System.Windows.Controls.CheckBox
    Friend WithEvents chkWeekBlokkade As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' Unlike the other fields, this control's type comes from PM.Controls, not System.Windows.
    ''' </summary>
    Friend WithEvents cmdShowOpgeslagenKolomindeling As PM.Controls.LinkButton
End Class
End Namespace
