// Stand-in for Microsoft.Office.Interop.Outlook, continued (see Outlook.cs and OutlookProfile.cs): what the mailbox tree
// of the mail module (072) reads besides the profile: the subfolders of a folder, and the time a mail was received.
using System;
using System.Collections.Generic;

namespace Microsoft.Office.Interop.Outlook
{
    public partial class MAPIFolder
    {
        // The profile's folders are the default folders of its stores, which have no subfolders of their own.
        public Folders Folders { get; } = new Folders();
    }

    public class Folders : List<MAPIFolder>
    {
        public new MAPIFolder this[int index] { get { return base[index - 1]; } }
    }

    public partial interface MailItem
    {
        DateTime ReceivedTime { get; }
    }

    internal partial class StoredMail
    {
        // The time the item came into being in this profile.
        public DateTime ReceivedTime { get; } = DateTime.Now;
    }
}
