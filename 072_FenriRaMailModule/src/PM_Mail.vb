Imports Microsoft.Office.Interop.Outlook

''' <summary>
''' De Outlook-koppeling van het mailtabblad: de mappen van de mailbox en de mails van een map, als lijst of als EMailTable.
''' </summary>
Public Class PM_Mail
    Implements IDisposable

    Private oOutlook As Application

    Private ReadOnly Property Sessie As [NameSpace]
        Get
            If oOutlook Is Nothing Then oOutlook = New Application
            Return oOutlook.GetNamespace("MAPI")
        End Get
    End Property

    ''' <summary>De bovenste mappen: postvak IN en verzonden items.</summary>
    Public Function GetTopMailFolders() As MAPIFolder()
        Return {Sessie.GetDefaultFolder(OlDefaultFolders.olFolderInbox), Sessie.GetDefaultFolder(OlDefaultFolders.olFolderSentMail)}
    End Function

    Public Function GetSubFolders(ByVal oMap As MAPIFolder) As IEnumerable(Of MAPIFolder)
        Return oMap.Folders.Cast(Of MAPIFolder)()
    End Function

    ''' <summary>De mails van de map; andere items (afspraken, rapporten) vallen weg.</summary>
    Public Function GetMailItems(ByVal oMap As MAPIFolder) As IEnumerable(Of MailItem)
        Return oMap.Items.OfType(Of MailItem)()
    End Function

    ''' <summary>De mails van de map als EMailTable, met het MailItem in de kolom EMail.</summary>
    Public Function MailData(ByVal oMap As MAPIFolder) As BRANODEX.EMailTable
        Dim dt As New BRANODEX.EMailTable
        For Each oMail As MailItem In GetMailItems(oMap)
            Dim oRij As DataRow = dt.NewRow()
            oRij("EntryID") = oMail.EntryID
            oRij("Sender") = If(oMail.Sender Is Nothing, "", oMail.Sender.Address)
            oRij("SenderName") = If(oMail.Sender Is Nothing, "", oMail.Sender.Address)
            oRij("To") = oMail.To
            oRij("Subject") = oMail.Subject
            oRij("TimeStamp") = oMail.ReceivedTime
            oRij("ReceivedTime") = oMail.ReceivedTime
            oRij("Importance") = CType(CInt(oMail.Importance), BRANODEX.MailPriority)
            oRij("Sent") = oMail.Sent
            oRij("EMail") = oMail
            dt.Rows.Add(oRij)
        Next
        Return dt
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        oOutlook = Nothing
    End Sub

End Class
