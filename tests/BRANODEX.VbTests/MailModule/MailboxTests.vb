Imports System.Reflection
Imports Microsoft.Office.Interop.Outlook
Imports Xunit

Namespace MailModule

    ''' <summary>
    ''' De mailbox van het tabblad 'Mail registreren' (PM_Mail) over de Outlook-stand-in: een profiel in het geheugen
    ''' waarin de test een ontvangen mail in het postvak IN zet en er een verstuurt (die naar verzonden items gaat).
    ''' </summary>
    Public Class MailboxTests

        <Fact>
        Public Sub MailboxToontPostvakInEnVerzondenMetHunMails()
            Dim outlook As New Application
            Dim ontvangen As MailItem = CType(outlook.CreateItem(OlItemType.olMailItem), MailItem)
            ontvangen.Subject = "Jaarstukken 2031"
            outlook.Session.GetDefaultFolder(OlDefaultFolders.olFolderInbox).Items.Add(ontvangen)
            Dim verzonden As MailItem = CType(outlook.CreateItem(OlItemType.olMailItem), MailItem)
            verzonden.Subject = "Offerte"
            verzonden.To = "klant@example.nl"
            verzonden.Send()
            Dim mail As New FenriRaMailModule.PM_Mail
            GetType(FenriRaMailModule.PM_Mail).GetField("oOutlook", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(mail, outlook)

            Dim mappen As MAPIFolder() = mail.GetTopMailFolders()
            Dim postvak As BRANODEX.EMailTable = mail.MailData(mappen(0))

            Assert.Equal({"olFolderInbox", "olFolderSentMail"}, mappen.Select(Function(m) m.Name))
            Assert.Empty(mail.GetSubFolders(mappen(0)))
            Assert.Equal({"Jaarstukken 2031"}, postvak.Rows.Cast(Of DataRow).Select(Function(r) r("Subject").ToString))
            Assert.Equal({ontvangen.EntryID, "False"}, {postvak.Rows(0)("EntryID").ToString, postvak.Rows(0)("Sent").ToString})
            Assert.Same(ontvangen, postvak.Rows(0)("EMail"))
            Assert.Equal({"Offerte"}, mail.GetMailItems(mappen(1)).Select(Function(m) m.Subject))
        End Sub

    End Class

End Namespace
