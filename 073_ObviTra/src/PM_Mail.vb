Namespace Global.BRANODEX
    ''' <summary>
    ''' De Outlook-mailwrapper die frmPersoneelsLijst als veld aanmaakt; ObviTra roept er geen leden van aan.
    ''' </summary>
    Public Class PM_Mail
    End Class
End Namespace
