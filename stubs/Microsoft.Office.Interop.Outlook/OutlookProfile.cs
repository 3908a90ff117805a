// Stand-in for Microsoft.Office.Interop.Outlook, continued (see Outlook.cs): the profile that an Application's
// Session holds in memory. Stores (mailboxes) with their default folders and the mail items in them; the address
// book (entry id -> recipient, Exchange users with their SMTP address); the accounts; the master category list; the
// explorer and inspector windows with their events. MAPI properties are kept by their proptag schema names, entry
// ids as byte arrays. Sending moves a mail to the Sent Items of its account's store and sets its sender.
// Host side, not in Outlook's object model: NameSpace.AddExchangeUser, CreateStore and AddAccount set up the
// profile, as an Exchange server and the account settings would.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.InteropServices;

namespace Microsoft.Office.Interop.Outlook
{
    public enum OlUserPropertyType { olOutlookInternal = 0, olText = 1 }

    public enum OlCategoryColor { olCategoryColorDarkOrange = 17 }

    public enum OlFolderDisplayMode { olFolderDisplayNormal = 0 }

    public enum OlInspectorClose { olSave = 0, olDiscard = 1, olPromptForSave = 2 }

    internal static class PropTag
    {
        private const string Schema = "http://schemas.microsoft.com/mapi/proptag/";
        internal const string AddressType = Schema + "0x3002001F";
        internal const string SmtpAddress = Schema + "0x39FE001F";
        internal const string SenderEntryId = Schema + "0x0C190102";
        internal const string SentRepresentingEntryId = Schema + "0x00410102";
        internal const string MailboxOwnerEntryId = Schema + "0x661B0102";
        internal const string UserEntryId = Schema + "0x66190102";
    }

    public partial class PropertyAccessor
    {
        /// <summary>A binary value (an entry id) as the hexadecimal string that GetRecipientFromID takes.</summary>
        public string BinaryToString(object Value) { return BitConverter.ToString((byte[])Value).Replace("-", ""); }

        internal static byte[] ToBinary(string hex)
        {
            return Enumerable.Range(0, hex.Length / 2).Select(i => Convert.ToByte(hex.Substring(i * 2, 2), 16)).ToArray();
        }
    }

    public partial class NameSpace
    {
        private readonly List<Store> stores = new List<Store>();
        private readonly List<Account> profileAccounts = new List<Account>();
        private readonly Dictionary<string, Recipient> addressBook = new Dictionary<string, Recipient>(StringComparer.OrdinalIgnoreCase);

        public Application Application { get; internal set; }

        /// <summary>The master category list of the profile.</summary>
        public Categories Categories { get; } = new Categories();

        // The first store is the default one; a profile without stores gets a personal folders store.
        internal Store DefaultStore { get { return stores.Count > 0 ? stores[0] : CreateStore("Outlook"); } }

        public Recipient GetRecipientFromID(string EntryID)
        {
            Recipient recipient;
            if (EntryID != null && addressBook.TryGetValue(EntryID, out recipient)) return recipient;
            throw new COMException("Could not open the item. Try again.");
        }

        /// <summary>Host side: an Exchange user in the address book (address type EX, SMTP address as property).</summary>
        public Recipient AddExchangeUser(string name, string smtpAddress)
        {
            var user = new Recipient { Name = name, Address = "/o=ExchangeLabs/ou=Exchange Administrative Group/cn=Recipients/cn=" + name, session = this };
            user.PropertyAccessor.SetProperty(PropTag.AddressType, "EX");
            user.PropertyAccessor.SetProperty(PropTag.SmtpAddress, smtpAddress);
            return Register(user);
        }

        /// <summary>Host side: a store; an Exchange mailbox has an owner (also its user), a personal folders file none.</summary>
        public Store CreateStore(string displayName, Recipient owner = null)
        {
            var store = new Store(this, displayName);
            if (owner != null)
            {
                store.PropertyAccessor.SetProperty(PropTag.MailboxOwnerEntryId, PropertyAccessor.ToBinary(Register(owner).EntryID));
                store.PropertyAccessor.SetProperty(PropTag.UserEntryId, PropertyAccessor.ToBinary(owner.EntryID));
            }
            stores.Add(store);
            return store;
        }

        /// <summary>Host side: an account that delivers to the store; its user is the Exchange user or an SMTP entry.</summary>
        public Account AddAccount(string smtpAddress, Store deliveryStore, Recipient user = null)
        {
            var account = new Account(smtpAddress) { DeliveryStore = deliveryStore, user = Register(user ?? new Recipient(smtpAddress)) };
            profileAccounts.Add(account);
            return account;
        }

        // An entry of the address book gets an entry id when it is first registered.
        internal Recipient Register(Recipient recipient)
        {
            if (recipient.EntryID == null) recipient.EntryID = Guid.NewGuid().ToString("N").ToUpperInvariant();
            recipient.session = this;
            addressBook[recipient.EntryID] = recipient;
            return recipient;
        }

        internal Recipient Find(string name)
        {
            return addressBook.Values.FirstOrDefault(entry => string.Equals(entry.Name, name, StringComparison.OrdinalIgnoreCase));
        }
    }

    public partial class Account
    {
        internal Recipient user;

        public Store DeliveryStore { get; internal set; }
    }

    public partial class Recipient
    {
        internal NameSpace session;

        public string Address { get; internal set; }

        public string EntryID { get; internal set; }

        private void UseSmtpAddress(string smtpAddress)
        {
            Address = smtpAddress;
            PropertyAccessor.SetProperty(PropTag.AddressType, "SMTP");
            PropertyAccessor.SetProperty(PropTag.SmtpAddress, smtpAddress);
        }

        // A name that the address book holds resolves to that entry (Exchange users included).
        private bool ResolveFromAddressBook()
        {
            var entry = session?.Find(Name);
            if (entry == null) return false;
            Address = entry.Address;
            EntryID = entry.EntryID;
            PropertyAccessor.SetProperty(PropTag.AddressType, (object)entry.PropertyAccessor.GetProperty(PropTag.AddressType));
            PropertyAccessor.SetProperty(PropTag.SmtpAddress, (object)entry.PropertyAccessor.GetProperty(PropTag.SmtpAddress));
            return true;
        }
    }

    public partial class Recipients
    {
        internal NameSpace session;

        /// <summary>Resolves every recipient; false when one of them can't be resolved.</summary>
        public bool ResolveAll() { return this.Aggregate(true, (all, recipient) => recipient.Resolve() && all); }
    }

    public class Store
    {
        private readonly Dictionary<OlDefaultFolders, MAPIFolder> folders = new Dictionary<OlDefaultFolders, MAPIFolder>();

        internal Store(NameSpace session, string displayName)
        {
            Session = session;
            DisplayName = displayName;
            StoreID = Guid.NewGuid().ToString("N").ToUpperInvariant();
        }

        public NameSpace Session { get; }

        public string DisplayName { get; }

        public string StoreID { get; }

        public PropertyAccessor PropertyAccessor { get; } = new PropertyAccessor();

        public MAPIFolder GetDefaultFolder(OlDefaultFolders FolderType)
        {
            MAPIFolder folder;
            if (!folders.TryGetValue(FolderType, out folder)) folders[FolderType] = folder = new MAPIFolder(this, FolderType);
            return folder;
        }
    }

    public partial class MAPIFolder
    {
        private readonly OlDefaultFolders folderType;

        internal MAPIFolder(Store store, OlDefaultFolders folder) : this(folder)
        {
            Store = store;
            folderType = folder;
            EntryID = Guid.NewGuid().ToString("N").ToUpperInvariant();
        }

        public Store Store { get; }

        public string EntryID { get; }

        public string FolderPath { get { return "\\\\" + Store.DisplayName + "\\" + Name; } }

        public OlItemType DefaultItemType { get { return folderType == OlDefaultFolders.olFolderContacts ? OlItemType.olContactItem : OlItemType.olMailItem; } }

        public Items Items { get; } = new Items();
    }

    public class Items : List<object>
    {
        public new object this[int index] { get { return base[index - 1]; } }
    }

    public partial interface MailItem
    {
        DateTime SentOn { get; }
        UserProperties UserProperties { get; }
        string Categories { get; set; }
        PropertyAccessor PropertyAccessor { get; }
        object Parent { get; }
    }

    internal partial class StoredMail
    {
        private NameSpace session;
        private MAPIFolder parent;

        // Outlook's date for "none" (an unsent mail).
        public DateTime SentOn { get; private set; } = new DateTime(4501, 1, 1);
        public UserProperties UserProperties { get; } = new UserProperties();
        public string Categories { get; set; }
        public PropertyAccessor PropertyAccessor { get; } = new PropertyAccessor();
        public object Parent { get { return parent; } }

        internal StoredMail In(NameSpace namespaceOfMail)
        {
            session = namespaceOfMail;
            Recipients.session = namespaceOfMail;
            return this;
        }

        // The recipients are resolved; the sender is the account's user; the mail goes to the Sent Items of the
        // account's store and its inspector closes.
        private void MoveToSentItems()
        {
            SentOn = DateTime.Now;
            if (session == null) return;
            Recipients.ResolveAll();
            var account = SendUsingAccount ?? session.Accounts.FirstOrDefault();
            if (account != null)
            {
                var sender = PropertyAccessor.ToBinary(session.Register(account.CurrentUser).EntryID);
                PropertyAccessor.SetProperty(PropTag.SenderEntryId, sender);
                PropertyAccessor.SetProperty(PropTag.SentRepresentingEntryId, sender);
            }
            parent?.Items.Remove(this);
            parent = (account?.DeliveryStore ?? session.DefaultStore).GetDefaultFolder(OlDefaultFolders.olFolderSentMail);
            parent.Items.Add(this);
            foreach (var inspector in session.Application?.Inspectors.Where(inspector => inspector.CurrentItem == this).ToList() ?? new List<Inspector>())
                inspector.Close(OlInspectorClose.olDiscard);
        }
    }

    public class UserProperty
    {
        private readonly UserProperties owner;

        internal UserProperty(UserProperties owner, string name)
        {
            this.owner = owner;
            Name = name;
        }

        public string Name { get; }

        public object Value { get; set; }

        public void Delete() { owner.Remove(this); }
    }

    public class UserProperties
    {
        private readonly List<UserProperty> properties = new List<UserProperty>();

        /// <summary>The property of that name (names ignore case), or null.</summary>
        public UserProperty Find(string Name, object Custom = null)
        {
            return properties.FirstOrDefault(property => string.Equals(property.Name, Name, StringComparison.OrdinalIgnoreCase));
        }

        public UserProperty Add(string Name, OlUserPropertyType Type, object AddToFolderFields = null, object DisplayFormat = null)
        {
            if (Find(Name) != null) throw new COMException("A property with the name \"" + Name + "\" already exists.");
            var property = new UserProperty(this, Name);
            properties.Add(property);
            return property;
        }

        internal void Remove(UserProperty property) { properties.Remove(property); }
    }

    public class Category
    {
        internal Category(string name) { Name = name; }

        public string Name { get; }
    }

    public class Categories : IEnumerable
    {
        private readonly List<Category> categories = new List<Category>();

        /// <summary>By name (ignoring case; null when the list has no such category) or by position from 1.</summary>
        public Category this[object Index]
        {
            get
            {
                if (Index is int) return categories[(int)Index - 1];
                return categories.FirstOrDefault(category => string.Equals(category.Name, Convert.ToString(Index), StringComparison.OrdinalIgnoreCase));
            }
        }

        public Category Add(object Name, object Color = null, object ShortcutKey = null)
        {
            string name = Convert.ToString(Name);
            if (this[name] != null) throw new COMException("A category with the name \"" + name + "\" already exists.");
            var category = new Category(name);
            categories.Add(category);
            return category;
        }

        public IEnumerator GetEnumerator() { return categories.GetEnumerator(); }
    }

    public delegate void ExplorerEvents_10_SelectionChangeEventHandler();

    public delegate void ExplorerEvents_10_FolderSwitchEventHandler();

    public delegate void ExplorerEvents_10_CloseEventHandler();

    public interface ExplorerEvents_10_Event
    {
        event ExplorerEvents_10_SelectionChangeEventHandler SelectionChange;
        event ExplorerEvents_10_FolderSwitchEventHandler FolderSwitch;
        event ExplorerEvents_10_CloseEventHandler Close;
    }

    /// <summary>A folder window; the host (the user) switches folders, selects items and closes it.</summary>
    public class Explorer : ExplorerEvents_10_Event
    {
        private readonly List<object> selected = new List<object>();
        private MAPIFolder currentFolder;
        private ExplorerEvents_10_CloseEventHandler close;

        internal Explorer(MAPIFolder folder) { currentFolder = folder; }

        public event ExplorerEvents_10_SelectionChangeEventHandler SelectionChange;

        public event ExplorerEvents_10_FolderSwitchEventHandler FolderSwitch;

        event ExplorerEvents_10_CloseEventHandler ExplorerEvents_10_Event.Close { add { close += value; } remove { close -= value; } }

        /// <summary>Switching folders empties the selection.</summary>
        public MAPIFolder CurrentFolder
        {
            get { return currentFolder; }
            set
            {
                currentFolder = value;
                selected.Clear();
                FolderSwitch?.Invoke();
                SelectionChange?.Invoke();
            }
        }

        public Selection Selection { get { return new Selection(selected); } }

        public void AddToSelection(object Item)
        {
            selected.Add(Item);
            SelectionChange?.Invoke();
        }

        public void ClearSelection()
        {
            selected.Clear();
            SelectionChange?.Invoke();
        }

        public void Close() { close?.Invoke(); }
    }

    public class Selection
    {
        private readonly List<object> items;

        internal Selection(IEnumerable<object> items) { this.items = items.ToList(); }

        public int Count { get { return items.Count; } }

        public object this[int index] { get { return items[index - 1]; } }
    }

    public class Explorers : List<Explorer>
    {
        public Explorer Add(object Folder, OlFolderDisplayMode DisplayMode = OlFolderDisplayMode.olFolderDisplayNormal)
        {
            var explorer = new Explorer((MAPIFolder)Folder);
            base.Add(explorer);
            return explorer;
        }
    }

    public delegate void InspectorEvents_10_CloseEventHandler();

    public interface InspectorEvents_10_Event
    {
        event InspectorEvents_10_CloseEventHandler Close;
    }

    /// <summary>An item window; it closes when the host closes it or when its mail is sent.</summary>
    public class Inspector : InspectorEvents_10_Event
    {
        private readonly Inspectors inspectors;
        private InspectorEvents_10_CloseEventHandler close;

        internal Inspector(Inspectors inspectors, object item)
        {
            this.inspectors = inspectors;
            CurrentItem = item;
        }

        public object CurrentItem { get; }

        event InspectorEvents_10_CloseEventHandler InspectorEvents_10_Event.Close { add { close += value; } remove { close -= value; } }

        public void Close(OlInspectorClose SaveMode)
        {
            inspectors.Remove(this);
            close?.Invoke();
        }
    }

    public class Inspectors : List<Inspector>
    {
        public Inspector Add(object Item)
        {
            var inspector = new Inspector(this, Item);
            base.Add(inspector);
            return inspector;
        }
    }

    public partial class Application
    {
        private NameSpace session;

        public Explorers Explorers { get; } = new Explorers();

        public Inspectors Inspectors { get; } = new Inspectors();
    }
}
