Partial Public Class ProgressWindow
    Inherits System.Windows.Window

#Region "  Declarations"

#Region "   Eigen database declaraties"
#End Region ' Eigen database declaraties

#Region "   Gebruiker declaraties"
    ''' <summary>
    ''' A Boolean field starts as False until code assigns it.
    ''' </summary>
    Private pub_bBeheerder As Boolean
    ''' <summary>
    ''' These String fields start as Nothing, not as an empty string. VB's = "" comparison treats
    ''' the two alike, but calling .Length or .Trim on Nothing throws a NullReferenceException.
    ''' </summary>
    Private pub_sPersoneelsID As String
#End Region ' Gebruiker declaraties

#Region "   Voortgang gerelateerde declaraties"
#Region "     Drag & drop  declaraties"
#End Region ' Drag & drop declaraties
#End Region ' Voortgang gerelateerde declaraties

#End Region ' Declarations

End Class
