using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.InteropServices;

using Outlook = Microsoft.Office.Interop.Outlook;

namespace WelraLor.Office.Outlook2013
{
    /// <summary>
    /// Outlook StoreExtensions
    /// </summary>
    public static class StoreExtensions
    {
        /// <summary>
        /// Geeft de mailbox eigenaar van de opgegeven Store (PidTagMailboxOwnerEntryId)
        /// </summary>
        /// <param name="store">de store</param>
        /// <returns>de mailbox eigenaar</returns>
        public static Outlook.Recipient GetMailboxOwner(this Outlook.Store store)
        {
            // Fails fast on a missing store, unlike the lookups below, which return null.
            if (store == null)
            {
                throw new ArgumentNullException("store");
            }

            // Get Store's Session
            Outlook.NameSpace session = null;
            Outlook.PropertyAccessor propertyAccessor = null;

            try
            {
                propertyAccessor = store.PropertyAccessor;

                if (propertyAccessor != null)
                {
                    // Only a non-empty entry id is resolved. A missing or empty property falls
                    // through to the null result.
                    string mailboxOwnerEntryId = propertyAccessor.BinaryAsStringValueOf(Resources.TagPropertySchemaNames.PidTagMailboxOwnerEntryId);

                    if (!string.IsNullOrEmpty(mailboxOwnerEntryId))
                    {
                        session = store.Session;
                        if (session != null)
                        {
                            // The returned Recipient is not released here. Only the session and
                            // the accessor are released in the finally block, so the caller owns
                            // this object.
                            return session.GetRecipientFromID(mailboxOwnerEntryId);
                        }
                    }
                }
            }
            catch (System.Runtime.InteropServices.COMException)
            {
                // Throws COMException When account is offline AND the account is online but the mailbox owner does not have an EntryID
            }
            finally
            {
                // Release Managed Object
                if (session != null && Marshal.IsComObject(session)) Marshal.ReleaseComObject(session);
                if (propertyAccessor != null && Marshal.IsComObject(propertyAccessor)) Marshal.ReleaseComObject(propertyAccessor);
            }

            // Reached when there is no accessor, no entry id or no session, or when Outlook threw
            // a COMException. Callers must expect null in all of these cases.
            return null;
        }

        /// <summary>
        /// Gets the recipient from the store property "PidTagMailboxOwnerEntryId"
        /// </summary>
        /// <remarks>could be either a user or a distribution group</remarks>
        /// <param name="store">the outlook store</param>
        /// <returns>smtp address</returns>
        public static string GetMailboxOwnerSmtpAddress(this Outlook.Store store)
        {
            // A null store is not checked here. GetMailboxOwner throws ArgumentNullException for
            // it.
            Outlook.Recipient recipient = store.GetMailboxOwner();
            if (recipient == null)
            {
                return null;
            }

            string smtpAddress = recipient.GetSmtpAddress();
            // An empty address is turned into null, so callers only need one check.
            if (!string.IsNullOrEmpty(smtpAddress))
            {
                return smtpAddress;
            }

            return null;
        }

        /// <summary>
        /// Returns the recipient from the store property "PidTagUserEntryId"
        /// </summary>
        /// <remarks>for a non delegated mailbox, this will be the same as "PidTagMailboxOwnerEntryId"</remarks>
        /// <param name="store">the store</param>
        /// <returns>the user</returns>
        public static Outlook.Recipient GetUser(this Outlook.Store store)
        {
            if (store == null)
            {
                throw new ArgumentNullException("store");
            }

            // Get Store's Session
            Outlook.NameSpace session = null;
            Outlook.PropertyAccessor propertyAccessor = null;

            try
            {
                propertyAccessor = store.PropertyAccessor;
                if (propertyAccessor != null)
                {
                    string userEntryId = propertyAccessor.BinaryAsStringValueOf(Resources.TagPropertySchemaNames.PidTagUserEntryId);

                    if (!string.IsNullOrEmpty(userEntryId))
                    {
                        session = store.Session;
                        if (session != null)
                        {
                            // As in GetMailboxOwner, the Recipient goes to the caller and is not
                            // released here.
                            return session.GetRecipientFromID(userEntryId);
                        }
                    }
                }
            }
            catch (System.Runtime.InteropServices.COMException)
            {
                // Throws COMException When account is offline AND the account is online but the UserEntryId is not included in this store's property array
            }
            finally
            {
                // Release Managed Object
                if (session != null && Marshal.IsComObject(session)) Marshal.ReleaseComObject(session);
                if (propertyAccessor != null && Marshal.IsComObject(propertyAccessor)) Marshal.ReleaseComObject(propertyAccessor);
            }

            // Null when the user entry id is absent or empty, or when Outlook threw a
            // COMException.
            return null;
        }

        /// <summary>
        /// Geeft de SMTP adres van de gebruiker van de store
        /// </summary>
        /// <param name="store">de store</param>
        /// <returns>de SMTP adres van de gebruiker, of null als het niet kon worden teruggevonden</returns>
        public static string GetUserSmtpAddress(this Outlook.Store store)
        {
            if (store == null)
            {
                throw new ArgumentNullException("store");
            }

            Outlook.Recipient user = store.GetUser();
            if (user == null)
            {
                return null;
            }

            string smtpAddress = user.GetSmtpAddress();
            // An empty address is turned into null, so callers only need one check.
            if (!string.IsNullOrEmpty(smtpAddress))
            {
                return smtpAddress;
            }

            return null;
        }

        /// <summary>
        /// retourneert de email adressen van alle (IMAP) accounts
        /// </summary>
        /// <param name="store">de store</param>
        /// <returns>de SMTP adressen</returns>
        public static IEnumerable<string> GetAccountSmtpAddresses(this Outlook.Store store)
        {
            if (store == null)
            {
                throw new ArgumentNullException("store");
            }

            // Get Store's Session
            List<string> smtpAddresses = new List<string>();
            Outlook.NameSpace session = null;
            Outlook.Accounts accounts = null;

            try
            {
                session = store.Session;
                if (session != null)
                {
                    accounts = session.Accounts;
                    if (accounts != null)
                    {
                        // Outlook collections are 1-based, so the loop runs from 1 to Count
                        // inclusive.
                        for (int i = 1; i <= accounts.Count; i++)
                        {
                            Outlook.Account account = null;
                            // Each account has its own try block. A COMException on one account
                            // skips only that account, and the rest are still collected.
                            try
                            {
                                account = accounts[i];
                                if (account != null)
                                {
                                    // check if the store is associated with this account
                                    Outlook.Store deliveryStore = null;
                                    try
                                    {
                                        deliveryStore = account.DeliveryStore;
                                        // An account counts only when its delivery store has the
                                        // same StoreID as this store. The IDs are compared
                                        // ignoring case.
                                        if (deliveryStore != null && deliveryStore.StoreID.Equals(store.StoreID, StringComparison.InvariantCultureIgnoreCase))
                                        {
                                            // The account address and the current user's address
                                            // can both be added. Duplicates are removed at the
                                            // end.
                                            if (!string.IsNullOrEmpty(account.SmtpAddress))
                                            {
                                                smtpAddresses.Add(account.SmtpAddress);
                                            }

                                            Outlook.Recipient currentUser = null;
                                            try
                                            {
                                                currentUser = account.CurrentUser;
                                                if (currentUser != null)
                                                {
                                                    string currentUsersmtpAddress = currentUser.GetSmtpAddress();
                                                    if (!string.IsNullOrEmpty(currentUsersmtpAddress))
                                                    {
                                                        smtpAddresses.Add(currentUsersmtpAddress);
                                                    }
                                                }
                                            }
                                            catch (System.Runtime.InteropServices.COMException)
                                            {
                                                // Offline / network causes Outlook to throw this Exception
                                            }
                                            finally
                                            {
                                                // Each COM object is released at the level that
                                                // obtained it, so nothing leaks when an inner call
                                                // throws.
                                                if (currentUser != null && Marshal.IsComObject(currentUser)) Marshal.ReleaseComObject(currentUser);
                                            }
                                        }
                                    }
                                    catch (System.Runtime.InteropServices.COMException)
                                    {
                                        // Offline / network causes Outlook to throw this Exception
                                    }
                                    finally
                                    {
                                        if (deliveryStore != null && Marshal.IsComObject(deliveryStore)) Marshal.ReleaseComObject(deliveryStore);
                                    }
                                }
                            }
                            catch (System.Runtime.InteropServices.COMException)
                            {
                                // Offline / network causes Outlook to throw this Exception
                            }
                            finally
                            {
                                if (account != null && Marshal.IsComObject(account)) Marshal.ReleaseComObject(account);
                            }
                        }
                    }
                }
            }
            catch (System.Runtime.InteropServices.COMException)
            {
                // Offline / network causes Outlook to throw this Exception
            }
            finally
            {
                // Release Managed Object
                if (accounts != null && Marshal.IsComObject(accounts)) Marshal.ReleaseComObject(accounts);
                if (session != null && Marshal.IsComObject(session)) Marshal.ReleaseComObject(session);
            }

            smtpAddresses = smtpAddresses.Distinct(StringComparer.InvariantCultureIgnoreCase).ToList();
            return smtpAddresses;
        }

        /// <summary>
        /// Checks if the specified Store defines a default folder
        /// </summary>
        /// <remarks>Currently does not return true or false correctly for system folders in the Junk (non junk) mailboxes</remarks>
        /// <param name="store">the store</param>
        /// <param name="currentFolder">the current folder</param>
        /// <param name="defaultFolder">thec default folder</param>
        /// <returns>Whether If the Store defines the specified Default folder</returns>
        /// <exception cref="ArgumentNullException"/>
        /// <exception cref="ArgumentException"/>
        public static bool IsDefaultFolder(this Outlook.Store store, Outlook.MAPIFolder currentFolder, Outlook.OlDefaultFolders defaultFolder)
        {
            if (store == null)
            {
                throw new ArgumentNullException("store");
            }

            if (currentFolder == null)
            {
                throw new ArgumentNullException("currentFolder");
            }

            // Enum.IsDefined rejects integer values cast to OlDefaultFolders that name no member.
            if (!Enum.IsDefined(typeof(Outlook.OlDefaultFolders), defaultFolder))
            {
                throw new ArgumentException(string.Format("Default Folder Not Defined: {0}", defaultFolder), "defaultFolder");
            }

            Outlook.MAPIFolder folder = null;
            try
            {
                folder = store.GetDefaultFolder(defaultFolder);
                // EntryIDs are compared with ordinal, case-sensitive equality. Only the exact
                // folder matches, not its subfolders.
                return folder != null
                       ? folder.EntryID.Equals(currentFolder.EntryID)
                       : false;
            }
            catch (System.Runtime.InteropServices.COMException)
            {
                // outlook throws an exception when store does not contain defaultFolder
            }
            finally
            {
                if (folder != null && Marshal.IsComObject(folder)) Marshal.ReleaseComObject(folder);
            }

            // Reached when GetDefaultFolder threw. The store then does not contain that default
            // folder.
            return false;
        }

        /// <summary>
        /// Checks if the current folder is in (a subfolder of) the specified default folder of this store
        /// </summary>
        /// <param name="store">the store</param>
        /// <param name="currentFolder">the current folder</param>
        /// <param name="defaultFolder">the default folder</param>
        /// <returns>Whether the value is true of false</returns>
        /// <exception cref="ArgumentNullException"/>
        /// <exception cref="ArgumentException"/>
        public static bool IsInDefaultFolder(
            this Outlook.Store store,
            Outlook.MAPIFolder currentFolder,
            Outlook.OlDefaultFolders defaultFolder)
        {
            if (store == null)
            {
                throw new ArgumentNullException("store");
            }

            if (currentFolder == null)
            {
                throw new ArgumentNullException("currentFolder");
            }

            if (!Enum.IsDefined(typeof(Outlook.OlDefaultFolders), defaultFolder))
            {
                throw new ArgumentException(string.Format("Default Folder Not Defined: {0}", defaultFolder), "defaultFolder");
            }

            Outlook.MAPIFolder folder = null;
            try
            {
                folder = store.GetDefaultFolder(defaultFolder);
                if (folder != null)
                {
                    // A prefix test on FolderPath up to a path separator, ignoring case. The default folder itself
                    // also gives true.
                    string defaultFolderPath = folder.FolderPath;
                    string currentFolderPath = currentFolder.FolderPath;
                    return currentFolderPath.Equals(defaultFolderPath, StringComparison.InvariantCultureIgnoreCase)
                           || currentFolderPath.StartsWith(defaultFolderPath + "\\", StringComparison.InvariantCultureIgnoreCase);
                }
            }
            catch (System.Runtime.InteropServices.COMException)
            {
                // outlook throws an exception when store does not contain defaultFolder
            }
            finally
            {
                if (folder != null && Marshal.IsComObject(folder)) Marshal.ReleaseComObject(folder);
            }

            // False when the default folder is absent or Outlook threw.
            return false;
        }
    }
}
