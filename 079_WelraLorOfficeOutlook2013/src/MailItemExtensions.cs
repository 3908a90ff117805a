/*
 * Extension methods on Outlook MailItem that tag a message with a GUID user property, test it for
 * recipients, subject and send age, and work out SMTP addresses for its sender, delegate,
 * receiver, recipients and the mailbox that holds it. Every public method rejects a null item,
 * then reaches COM objects through private helpers such as HasUserProperty, GetFolder and the
 * entry-ID readers GetSender, GetSentRepresenting, GetReceivedBy and GetReceivedRepresenting. Each
 * helper releases the intermediate COM wrappers it obtained in a finally block, child before
 * parent, while a Recipient or MAPIFolder returned from a private helper passes to its caller.
 * ResolveSmtpAddresses gathers all these addresses into one result and picks a current address by
 * a fixed order of fallbacks, while GetCurrentSmtpAddress derives a single address directly from
 * the folder's store.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.InteropServices;
using Microsoft.Office.Interop.Outlook;
using WelraLor.Office.Outlook2013.Resources;

namespace WelraLor.Office.Outlook2013
{
    public static class MailItemExtensions
    {
        #region HasUserProperty

        /// <summary>
        /// Looks up a user property by name with UserProperties.Find and reports whether one came
        /// back. Any exception, COM or otherwise, is swallowed and reported as false, so a caller
        /// cannot tell an absent property from a failed lookup.
        /// </summary>
        private static bool HasUserProperty(this MailItem mailItem, string propertyName)
        {
            if (mailItem == null)
            {
                throw new ArgumentNullException(nameof(mailItem));
            }
            if (string.IsNullOrEmpty(propertyName))
            {
                throw new ArgumentNullException(nameof(propertyName));
            }

            // Declared outside the try so the finally block can release whichever wrappers were
            // actually obtained, even when Find throws part way.
            UserProperties mailItemUserProperties = null;
            UserProperty mailItemUserProperty = null;
            try
            {
                mailItemUserProperties = mailItem.UserProperties;
                mailItemUserProperty = mailItemUserProperties.Find(propertyName);
                return mailItemUserProperty != null;
            }
            catch
            {
                return false;
            }
            finally
            {
                // Released in reverse order of acquisition: the single property first, then the
                // collection it came from. The IsComObject check keeps ReleaseComObject from
                // throwing on a value that is not a COM wrapper.
                if (mailItemUserProperty != null && Marshal.IsComObject(mailItemUserProperty))
                {
                    Marshal.ReleaseComObject(mailItemUserProperty);
                }
                if (mailItemUserProperties != null && Marshal.IsComObject(mailItemUserProperties))
                {
                    Marshal.ReleaseComObject(mailItemUserProperties);
                }
            }
        }

        #endregion HasUserProperty

        #region HasSentMessageGuid

        /// <summary>
        /// The one user-property name shared by HasSentMessageGuid, GetSentMessageGuid,
        /// AddSentMessageGuid and RemoveSentMessageGuid; changing it makes items tagged under the
        /// old name invisible to all four.
        /// </summary>
        private static readonly string sentMessageGuidUserPropertyName = "WelraLor.Record.File.SentMessage.Guid";

        /// <summary>
        /// True only when the item carries the sent-message property; its value is not checked, so
        /// a value that does not parse still counts as present while GetSentMessageGuid returns
        /// Guid.Empty for it.
        /// </summary>
        public static bool HasSentMessageGuid(this MailItem mailItem)
        {
            if (mailItem == null)
            {
                throw new ArgumentNullException(nameof(mailItem));
            }
            return mailItem.HasUserProperty(sentMessageGuidUserPropertyName);
        }

        #endregion HasSentMessageGuid

        #region GetSentMessageGuid

        /// <summary>
        /// Reads the sent-message property back as text and parses it. Returns Guid.Empty when the
        /// property is missing, when its text does not parse (for example "abc"), or when any
        /// exception occurs, including a null Value whose ToString call throws inside the try.
        /// </summary>
        public static Guid GetSentMessageGuid(this MailItem mailItem)
        {
            if (mailItem == null)
            {
                throw new ArgumentNullException(nameof(mailItem));
            }

            UserProperties mailItemUserProperties = null;
            UserProperty mailItemUserProperty = null;
            try
            {
                mailItemUserProperties = mailItem.UserProperties;
                mailItemUserProperty = mailItemUserProperties.Find(sentMessageGuidUserPropertyName);
                // Value is turned into text with ToString, matching how AddUserPropertyValue
                // writes it, so a GUID stored by AddSentMessageGuid in its default hyphenated form
                // parses back to the same Guid.
                if (mailItemUserProperty != null && Guid.TryParse(mailItemUserProperty.Value.ToString(), out Guid sentMessageGuid))
                {
                    return sentMessageGuid;
                }
                return Guid.Empty;
            }
            catch
            {
                return Guid.Empty;
            }
            finally
            {
                if (mailItemUserProperty != null && Marshal.IsComObject(mailItemUserProperty))
                {
                    Marshal.ReleaseComObject(mailItemUserProperty);
                }
                if (mailItemUserProperties != null && Marshal.IsComObject(mailItemUserProperties))
                {
                    Marshal.ReleaseComObject(mailItemUserProperties);
                }
            }
        }

        #endregion GetSentMessageGuid

        #region SentWithin

        /// <summary>
        /// True when SentOn is no earlier than the current local time minus timeSpan. Example: sent
        /// at 09:40, now 10:30, a one-hour timeSpan gives a cutoff of 09:30, so the result is true;
        /// with 30 minutes the cutoff is 10:00 and the result is false. A zero timeSpan requires a
        /// send time at or after now.
        /// </summary>
        public static bool SentWithin(this MailItem mail, TimeSpan timeSpan)
        {
            if (mail == null)
            {
                throw new ArgumentNullException(nameof(mail));
            }
            return mail.SentOn >= DateTime.Now.Subtract(timeSpan);
        }

        #endregion SentWithin

        #region AddSentMessageGuid

        /// <summary>
        /// Creates a text user property with the given name and stores propertyValue.ToString() in
        /// it. Unlike the lookup helpers there is no catch, so failures from Add or the Value
        /// assignment reach the caller; only the wrappers are released. Nothing here saves the
        /// item.
        /// </summary>
        private static void AddUserPropertyValue<T>(this MailItem mailItem, string propertyName, T propertyValue = default)
        {
            if (mailItem == null)
            {
                throw new ArgumentNullException(nameof(mailItem));
            }
            if (string.IsNullOrEmpty(propertyName))
            {
                throw new ArgumentNullException(nameof(propertyName));
            }

            UserProperties mailItemUserProperties = null;
            UserProperty mailItemUserProperty = null;
            try
            {
                mailItemUserProperties = mailItem.UserProperties;
                // olText makes the stored value a string whatever T is, which is why
                // GetSentMessageGuid parses text back into a Guid; the false argument keeps the
                // property out of the folder's fields.
                mailItemUserProperty = mailItemUserProperties.Add(propertyName, OlUserPropertyType.olText, false, 1);
                mailItemUserProperty.Value = propertyValue.ToString();
            }
            finally
            {
                if (mailItemUserProperty != null && Marshal.IsComObject(mailItemUserProperty))
                {
                    Marshal.ReleaseComObject(mailItemUserProperty);
                }
                if (mailItemUserProperties != null && Marshal.IsComObject(mailItemUserProperties))
                {
                    Marshal.ReleaseComObject(mailItemUserProperties);
                }
            }
        }

        /// <summary>
        /// Tags the item with sentMessageGuid. Guid.Empty is rejected, as an ArgumentNullException;
        /// since GetSentMessageGuid returns Empty for a missing or unparseable tag, a stored Empty
        /// could not be told apart from no tag at all.
        /// </summary>
        public static void AddSentMessageGuid(this MailItem mailItem, Guid sentMessageGuid)
        {
            if (mailItem == null)
            {
                throw new ArgumentNullException(nameof(mailItem));
            }
            if (sentMessageGuid == Guid.Empty)
            {
                throw new ArgumentNullException(nameof(sentMessageGuid));
            }
            mailItem.AddUserPropertyValue(sentMessageGuidUserPropertyName, sentMessageGuid);
        }

        #endregion AddSentMessageGuid

        #region RemoveUserProperty

        /// <summary>
        /// Deletes the named user property when Find returns it and does nothing when it is absent.
        /// Whitespace-only names are rejected here, while HasUserProperty and AddUserPropertyValue
        /// reject only null or empty names. Exceptions from Find or Delete are not caught.
        /// </summary>
        private static void RemoveUserProperty(this MailItem mailItem, string propertyName)
        {
            if (mailItem == null)
            {
                throw new ArgumentNullException(nameof(mailItem));
            }
            if (string.IsNullOrWhiteSpace(propertyName))
            {
                throw new ArgumentNullException(nameof(propertyName));
            }

            UserProperties mailItemUserProperties = null;
            UserProperty mailItemUserProperty = null;
            try
            {
                mailItemUserProperties = mailItem.UserProperties;
                mailItemUserProperty = mailItemUserProperties.Find(propertyName);
                if (mailItemUserProperty != null)
                {
                    mailItemUserProperty.Delete();
                }
            }
            finally
            {
                if (mailItemUserProperty != null && Marshal.IsComObject(mailItemUserProperty))
                {
                    Marshal.ReleaseComObject(mailItemUserProperty);
                }
                if (mailItemUserProperties != null && Marshal.IsComObject(mailItemUserProperties))
                {
                    Marshal.ReleaseComObject(mailItemUserProperties);
                }
            }
        }

        #endregion RemoveUserProperty

        #region RemoveSentMessageGuid

        /// <summary>
        /// Removes the sent-message tag; on an untagged item this does nothing.
        /// </summary>
        public static void RemoveSentMessageGuid(this MailItem mailItem)
        {
            if (mailItem == null)
            {
                throw new ArgumentNullException(nameof(mailItem));
            }
            mailItem.RemoveUserProperty(sentMessageGuidUserPropertyName);
        }

        #endregion RemoveSentMessageGuid

        #region HasRecipients

        /// <summary>
        /// Calls ResolveAll before reading Count, but the return value of ResolveAll is not
        /// consulted, so a recipient that fails to resolve still counts and one unresolvable name
        /// yields true. COM exceptions are not caught here.
        /// </summary>
        public static bool HasRecipients(this MailItem mailItem)
        {
            if (mailItem == null)
            {
                throw new ArgumentNullException(nameof(mailItem));
            }

            Recipients recipients = null;
            try
            {
                recipients = mailItem.Recipients;
                recipients.ResolveAll();
                return recipients.Count > 0;
            }
            finally
            {
                if (recipients != null && Marshal.IsComObject(recipients))
                {
                    Marshal.ReleaseComObject(recipients);
                }
            }
        }

        #endregion HasRecipients

        #region HasSubject

        /// <summary>
        /// False for a null, empty or whitespace-only subject such as "   ".
        /// </summary>
        public static bool HasSubject(this MailItem mailItem)
        {
            if (mailItem == null)
            {
                throw new ArgumentNullException(nameof(mailItem));
            }
            return !string.IsNullOrWhiteSpace(mailItem.Subject);
        }

        #endregion HasSubject

        #region GetCurrentSmtpAddress

        /// <summary>
        /// Returns one SMTP address for the mailbox holding the item, or null. It tries the store's
        /// mailbox owner, then the store user, then the store's account addresses when there is
        /// exactly one. With several accounts the folder decides: in the default Inbox it tries
        /// received-representing then received-by, in the default Sent Mail folder
        /// sent-representing then sender, each accepted only if it is among the accounts, ignoring
        /// case. An item outside a folder, a COMException or no match gives null.
        /// </summary>
        public static string GetCurrentSmtpAddress(this MailItem mail)
        {
            if (mail == null)
            {
                throw new ArgumentNullException(nameof(mail));
            }

            // GetFolder returns the parent only when it is a folder, otherwise null; this method
            // then owns the returned wrapper.
            MAPIFolder folder = mail.GetFolder();
            if (folder != null)
            {
                Store store = null;
                Recipient mailboxOwner = null;
                Recipient storeUser = null;
                try
                {
                    store = folder.Store;
                    if (store != null)
                    {
                        mailboxOwner = store.GetMailboxOwner();
                        if (mailboxOwner != null)
                        {
                            string mailboxOwnerSmtpAddress = mailboxOwner.GetSmtpAddress();
                            if (!string.IsNullOrEmpty(mailboxOwnerSmtpAddress))
                            {
                                return mailboxOwnerSmtpAddress;
                            }
                        }
                        storeUser = store.GetUser();
                        if (storeUser != null)
                        {
                            string storeUserSmtpAddress = storeUser.GetSmtpAddress();
                            if (!string.IsNullOrEmpty(storeUserSmtpAddress))
                            {
                                return storeUserSmtpAddress;
                            }
                        }
                        // Copied to an array once so the Length test and the later Contains checks
                        // all read the same snapshot of account addresses.
                        string[] accountSmtpAddresses = store.GetAccountSmtpAddresses().ToArray();
                        // Exactly one account settles the answer; zero accounts skip every branch
                        // and the method ends with null.
                        if (accountSmtpAddresses.Length == 1)
                        {
                            return accountSmtpAddresses[0];
                        }
                        else if (accountSmtpAddresses.Length > 1)
                        {
                            // Example: accounts A and B, item in the default Inbox,
                            // received-representing address B: B is returned. If that address were
                            // C, which is not an account, the received-by address would be tried
                            // next.
                            if (store.IsDefaultFolder(folder, OlDefaultFolders.olFolderInbox))
                            {
                                string receivedRepresentingSmtpAddress = mail.GetReceivedRepresentingSmtpAddress();
                                if (!string.IsNullOrEmpty(receivedRepresentingSmtpAddress) && accountSmtpAddresses.Contains(receivedRepresentingSmtpAddress, StringComparer.InvariantCultureIgnoreCase))
                                {
                                    return receivedRepresentingSmtpAddress;
                                }
                                string receivedBySmtpAddress = mail.GetReceivedBySmtpAddress();
                                if (!string.IsNullOrEmpty(receivedBySmtpAddress) && accountSmtpAddresses.Contains(receivedBySmtpAddress, StringComparer.InvariantCultureIgnoreCase))
                                {
                                    return receivedBySmtpAddress;
                                }
                            }
                            // A separate if, not else-if: a folder that is neither default folder
                            // skips both blocks and the method ends with null.
                            if (store.IsDefaultFolder(folder, OlDefaultFolders.olFolderSentMail))
                            {
                                string sentRepresentingSmtpAddress = mail.GetSentRepresentingSmtpAddress();
                                if (!string.IsNullOrEmpty(sentRepresentingSmtpAddress) && accountSmtpAddresses.Contains(sentRepresentingSmtpAddress, StringComparer.InvariantCultureIgnoreCase))
                                {
                                    return sentRepresentingSmtpAddress;
                                }
                                string senderSmtpAddress = mail.GetSenderSmtpAddress();
                                if (!string.IsNullOrEmpty(senderSmtpAddress) && accountSmtpAddresses.Contains(senderSmtpAddress, StringComparer.InvariantCultureIgnoreCase))
                                {
                                    return senderSmtpAddress;
                                }
                            }
                        }
                    }
                }
                catch (COMException)
                {
                    // COMException
                }
                finally
                {
                    // Released in reverse order of acquisition, with the store last since both
                    // recipients came from it; the folder is released after the enclosing if
                    // block.
                    if (storeUser != null && Marshal.IsComObject(storeUser))
                    {
                        Marshal.ReleaseComObject(storeUser);
                    }
                    if (mailboxOwner != null && Marshal.IsComObject(mailboxOwner))
                    {
                        Marshal.ReleaseComObject(mailboxOwner);
                    }
                    if (store != null && Marshal.IsComObject(store))
                    {
                        Marshal.ReleaseComObject(store);
                    }
                }
            }

            if (folder != null && Marshal.IsComObject(folder))
            {
                Marshal.ReleaseComObject(folder);
            }
            return null;
        }

        #endregion GetCurrentSmtpAddress

        #region GetStoreUserSmtpAddress

        /// <summary>
        /// A reduced form of GetCurrentSmtpAddress that consults only the store user of the
        /// folder's store. Returns null when the item has no folder parent, the store or its user
        /// is missing, the user has no SMTP address, or a COMException occurs.
        /// </summary>
        public static string GetStoreUserSmtpAddress(this MailItem mail)
        {
            if (mail == null)
            {
                throw new ArgumentNullException(nameof(mail));
            }

            MAPIFolder folder = mail.GetFolder();
            if (folder != null)
            {
                Store store = null;
                Recipient storeUser = null;
                try
                {
                    store = folder.Store;
                    if (store != null)
                    {
                        storeUser = store.GetUser();
                        if (storeUser != null)
                        {
                            string storeUserSmtpAddress = storeUser.GetSmtpAddress();
                            if (!string.IsNullOrEmpty(storeUserSmtpAddress))
                            {
                                return storeUserSmtpAddress;
                            }
                        }
                    }
                }
                catch (COMException)
                {
                    // COMException
                }
                finally
                {
                    if (storeUser != null && Marshal.IsComObject(storeUser))
                    {
                        Marshal.ReleaseComObject(storeUser);
                    }
                    if (store != null && Marshal.IsComObject(store))
                    {
                        Marshal.ReleaseComObject(store);
                    }
                }
            }

            if (folder != null && Marshal.IsComObject(folder))
            {
                Marshal.ReleaseComObject(folder);
            }
            return null;
        }

        #endregion GetStoreUserSmtpAddress

        #region GetRecipientSmtpAddresses

        /// <summary>
        /// Collects the SMTP address of each recipient that has one, skipping those without one and
        /// those whose lookup throws a COMException, then removes duplicates ignoring case.
        /// Example: recipients "Ann@x", "ann@X" and one with no SMTP address give a single entry,
        /// in the casing that came first.
        /// </summary>
        public static IEnumerable<string> GetRecipientSmtpAddresses(this MailItem mail)
        {
            if (mail == null)
            {
                throw new ArgumentNullException(nameof(mail));
            }

            List<string> result = new List<string>();
            Recipients recipients = null;
            try
            {
                recipients = mail.Recipients;
                if (recipients != null)
                {
                    // Outlook collections are 1-based, so the index runs from 1 to Count
                    // inclusive.
                    for (int recipientIndex = 1; recipientIndex <= recipients.Count; recipientIndex++)
                    {
                        Recipient recipient = null;
                        // The inner try keeps one failing recipient from ending the loop; each
                        // recipient wrapper is released before the next one is fetched.
                        try
                        {
                            recipient = recipients[recipientIndex];
                            if (recipient != null)
                            {
                                string smtpAddress = recipient.GetSmtpAddress();
                                if (!string.IsNullOrEmpty(smtpAddress))
                                {
                                    result.Add(smtpAddress);
                                }
                            }
                        }
                        catch (COMException)
                        {
                            // COMException
                        }
                        finally
                        {
                            if (recipient != null && Marshal.IsComObject(recipient))
                            {
                                Marshal.ReleaseComObject(recipient);
                            }
                        }
                    }
                }
            }
            catch (COMException)
            {
                // COMException
            }
            finally
            {
                if (recipients != null && Marshal.IsComObject(recipients))
                {
                    Marshal.ReleaseComObject(recipients);
                }
            }

            // Runs after the finally, so addresses gathered before an outer COMException are still
            // deduplicated and returned; a failure yields a shorter list, never null.
            result = result.Distinct(StringComparer.InvariantCultureIgnoreCase).ToList();
            return result;
        }

        #endregion GetRecipientSmtpAddresses

        #region GetSender

        /// <summary>
        /// Reads the sender's entry ID as a string and turns it into a Recipient through the item's
        /// session. Returns null when the property is empty or absent, or a COMException occurs.
        /// The session and property accessor are released here; the returned Recipient belongs to
        /// the caller, which must release it.
        /// </summary>
        private static Recipient GetSender(this MailItem mail)
        {
            if (mail == null)
            {
                throw new ArgumentNullException(nameof(mail));
            }

            NameSpace session = null;
            PropertyAccessor propertyAccessor = null;
            try
            {
                propertyAccessor = mail.PropertyAccessor;
                if (propertyAccessor != null)
                {
                    // BinaryAsStringValueOf turns the binary entry ID into the string form
                    // GetRecipientFromID takes, and returns null rather than throwing when the
                    // property is missing.
                    string binarySenderEntryId = propertyAccessor.BinaryAsStringValueOf(TagPropertySchemaNames.PidTagSenderEntryId);
                    if (!string.IsNullOrEmpty(binarySenderEntryId))
                    {
                        session = mail.Session;
                        if (session != null)
                        {
                            return session?.GetRecipientFromID(binarySenderEntryId);
                        }
                    }
                }
            }
            catch (COMException)
            {
                // COMException
            }
            finally
            {
                // Releasing the session wrapper does not release the returned Recipient, which has
                // a wrapper of its own.
                if (session != null && Marshal.IsComObject(session))
                {
                    Marshal.ReleaseComObject(session);
                }
                if (propertyAccessor != null && Marshal.IsComObject(propertyAccessor))
                {
                    Marshal.ReleaseComObject(propertyAccessor);
                }
            }
            return null;
        }

        #endregion GetSender

        #region GetSenderSmtpAddress

        /// <summary>
        /// Resolves the sender Recipient, reads its SMTP address, then releases the Recipient. Null
        /// when there is no sender entry ID or it cannot be resolved.
        /// </summary>
        public static string GetSenderSmtpAddress(this MailItem mail)
        {
            if (mail == null)
            {
                throw new ArgumentNullException(nameof(mail));
            }

            Recipient recipient = mail.GetSender();
            if (recipient == null)
            {
                return null;
            }
            string smtpAddress = recipient.GetSmtpAddress();
            if (Marshal.IsComObject(recipient)) Marshal.ReleaseComObject(recipient);
            return smtpAddress;
        }

        #endregion GetSenderSmtpAddress

        #region GetSentRepresenting

        /// <summary>
        /// Same steps as GetSender, but for the sent-representing entry ID, the identity a message
        /// was sent on behalf of; the caller owns and releases the returned Recipient.
        /// </summary>
        private static Recipient GetSentRepresenting(this MailItem mail)
        {
            if (mail == null)
            {
                throw new ArgumentNullException(nameof(mail));
            }

            NameSpace session = null;
            PropertyAccessor propertyAccessor = null;
            try
            {
                propertyAccessor = mail.PropertyAccessor;
                if (propertyAccessor != null)
                {
                    string binarySentRepresentingEntryId = propertyAccessor.BinaryAsStringValueOf(TagPropertySchemaNames.PidTagSentRepresentingEntryId);
                    if (!string.IsNullOrEmpty(binarySentRepresentingEntryId))
                    {
                        session = mail.Session;
                        if (session != null)
                        {
                            return session?.GetRecipientFromID(binarySentRepresentingEntryId);
                        }
                    }
                }
            }
            catch (COMException)
            {
                // COMException
            }
            finally
            {
                if (session != null && Marshal.IsComObject(session))
                {
                    Marshal.ReleaseComObject(session);
                }
                if (propertyAccessor != null && Marshal.IsComObject(propertyAccessor))
                {
                    Marshal.ReleaseComObject(propertyAccessor);
                }
            }
            return null;
        }

        #endregion GetSentRepresenting

        #region GetSentRepresentingSmtpAddress

        /// <summary>
        /// Reads the SMTP address of the sent-representing Recipient and releases it; null when
        /// there is none.
        /// </summary>
        public static string GetSentRepresentingSmtpAddress(this MailItem mail)
        {
            if (mail == null)
            {
                throw new ArgumentNullException(nameof(mail));
            }

            Recipient recipient = mail.GetSentRepresenting();
            if (recipient == null)
            {
                return null;
            }
            string smtpAddress = recipient.GetSmtpAddress();
            if (Marshal.IsComObject(recipient)) Marshal.ReleaseComObject(recipient);
            return smtpAddress;
        }

        #endregion GetSentRepresentingSmtpAddress

        #region GetReceivedBy

        /// <summary>
        /// Same steps as GetSender, for the received-by entry ID; the returned Recipient belongs to
        /// the caller.
        /// </summary>
        private static Recipient GetReceivedBy(this MailItem mail)
        {
            if (mail == null)
            {
                throw new ArgumentNullException(nameof(mail));
            }

            NameSpace session = null;
            PropertyAccessor propertyAccessor = null;
            try
            {
                propertyAccessor = mail.PropertyAccessor;
                if (propertyAccessor != null)
                {
                    string binaryReceivedByEntryId = propertyAccessor.BinaryAsStringValueOf(TagPropertySchemaNames.PidTagReceivedByEntryId);
                    if (!string.IsNullOrEmpty(binaryReceivedByEntryId))
                    {
                        session = mail.Session;
                        if (session != null)
                        {
                            return session?.GetRecipientFromID(binaryReceivedByEntryId);
                        }
                    }
                }
            }
            catch (COMException)
            {
                // COMException
            }
            finally
            {
                if (session != null && Marshal.IsComObject(session))
                {
                    Marshal.ReleaseComObject(session);
                }
                if (propertyAccessor != null && Marshal.IsComObject(propertyAccessor))
                {
                    Marshal.ReleaseComObject(propertyAccessor);
                }
            }
            return null;
        }

        #endregion GetReceivedBy

        #region GetReceivedBySmtpAddress

        /// <summary>
        /// Reads the SMTP address of the received-by Recipient and releases it; null when there is
        /// none.
        /// </summary>
        private static string GetReceivedBySmtpAddress(this MailItem mail)
        {
            if (mail == null)
            {
                throw new ArgumentNullException(nameof(mail));
            }

            Recipient recipient = mail.GetReceivedBy();
            if (recipient == null)
            {
                return null;
            }
            string smtpAddress = recipient.GetSmtpAddress();
            if (Marshal.IsComObject(recipient)) Marshal.ReleaseComObject(recipient);
            return smtpAddress;
        }

        #endregion GetReceivedBySmtpAddress

        #region GetReceivedRepresenting

        /// <summary>
        /// Same steps as GetSender, for the received-representing entry ID; the returned Recipient
        /// belongs to the caller.
        /// </summary>
        private static Recipient GetReceivedRepresenting(this MailItem mail)
        {
            if (mail == null)
            {
                throw new ArgumentNullException(nameof(mail));
            }

            NameSpace session = null;
            PropertyAccessor propertyAccessor = null;
            try
            {
                propertyAccessor = mail.PropertyAccessor;
                if (propertyAccessor != null)
                {
                    string binaryReceivedRepresentingEntryId = propertyAccessor.BinaryAsStringValueOf(TagPropertySchemaNames.PidTagReceivedRepresentingEntryId);
                    if (!string.IsNullOrEmpty(binaryReceivedRepresentingEntryId))
                    {
                        session = mail.Session;
                        if (session != null)
                        {
                            return session?.GetRecipientFromID(binaryReceivedRepresentingEntryId);
                        }
                    }
                }
            }
            catch (COMException)
            {
                // COMException
            }
            finally
            {
                if (session != null && Marshal.IsComObject(session))
                {
                    Marshal.ReleaseComObject(session);
                }
                if (propertyAccessor != null && Marshal.IsComObject(propertyAccessor))
                {
                    Marshal.ReleaseComObject(propertyAccessor);
                }
            }
            return null;
        }

        #endregion GetReceivedRepresenting

        #region GetReceivedRepresentingSmtpAddress

        /// <summary>
        /// Reads the SMTP address of the received-representing Recipient and releases it; null when
        /// there is none.
        /// </summary>
        private static string GetReceivedRepresentingSmtpAddress(this MailItem mail)
        {
            if (mail == null)
            {
                throw new ArgumentNullException(nameof(mail));
            }

            Recipient recipient = mail.GetReceivedRepresenting();
            if (recipient == null)
            {
                return null;
            }
            string smtpAddress = recipient.GetSmtpAddress();
            if (Marshal.IsComObject(recipient)) Marshal.ReleaseComObject(recipient);
            return smtpAddress;
        }

        #endregion GetReceivedRepresentingSmtpAddress

        #region GetFolder

        /// <summary>
        /// Returns the item's Parent only when it is a MAPIFolder, handing ownership to the caller.
        /// Any other parent wrapper is released here and null is returned, so the callers skip all
        /// store lookups.
        /// </summary>
        private static MAPIFolder GetFolder(this MailItem mail)
        {
            if (mail == null)
            {
                throw new ArgumentNullException(nameof(mail));
            }

            object parent = mail.Parent;
            if (parent is MAPIFolder folder)
            {
                return folder;
            }
            if (parent != null && Marshal.IsComObject(parent))
            {
                Marshal.ReleaseComObject(parent);
            }
            return null;
        }

        #endregion GetFolder

        #region ResolveSmtpAddresses

        /// <summary>
        /// Fills a ResolveSmtpAddressResult with every address it can read and picks
        /// CurrentSmtpAddress: received-representing, then received-by, then, when the item sits in
        /// a folder with a store, mailbox owner, store user, sole account, or with several accounts
        /// the first of sent-representing, sender, received-representing, received-by found among
        /// them, else the first account that is also a recipient; last, sent-representing then
        /// sender. A COMException stops the filling and the partly filled result is returned.
        /// </summary>
        public static ResolveSmtpAddressResult ResolveSmtpAddresses(this MailItem mail)
        {
            if (mail == null)
            {
                throw new ArgumentNullException(nameof(mail));
            }

            ResolveSmtpAddressResult result = new ResolveSmtpAddressResult();
            MAPIFolder folder = null;
            Store store = null;
            try
            {
                // Sender and sent-representing are read together because the next check clears a
                // sent-representing address equal to the sender.
                result.SenderSmtpAddress = GetSenderSmtpAddress(mail);

                result.SentRepresentingSmtpAddress = GetSentRepresentingSmtpAddress(mail);
                // Cleared when equal to the sender, ignoring case, so a non-null
                // SentRepresentingSmtpAddress names a different identity from the sender. Example:
                // sender "A@x" and sent-representing "a@X" gives null; sender A and
                // sent-representing B keeps B.
                if (!string.IsNullOrEmpty(result.SentRepresentingSmtpAddress) && result.SentRepresentingSmtpAddress.Equals(result.SenderSmtpAddress, StringComparison.InvariantCultureIgnoreCase))
                {
                    result.SentRepresentingSmtpAddress = null;
                }

                result.ReceivedBySmtpAddress = GetReceivedBySmtpAddress(mail);
                result.ReceivedRepresentingSmtpAddress = GetReceivedRepresentingSmtpAddress(mail);
                // The same rule pairs received-representing with received-by.
                if (!string.IsNullOrEmpty(result.ReceivedRepresentingSmtpAddress) && result.ReceivedRepresentingSmtpAddress.Equals(result.ReceivedBySmtpAddress, StringComparison.InvariantCultureIgnoreCase))
                {
                    result.ReceivedRepresentingSmtpAddress = null;
                }

                result.RecipientSmtpAddresses = GetRecipientSmtpAddresses(mail).ToList();

                // The received-side addresses are chosen before any store lookup, so for a
                // received item CurrentSmtpAddress does not depend on the store.
                if (!string.IsNullOrEmpty(result.ReceivedRepresentingSmtpAddress))
                {
                    result.CurrentSmtpAddress = result.ReceivedRepresentingSmtpAddress;
                }
                else if (!string.IsNullOrEmpty(result.ReceivedBySmtpAddress))
                {
                    result.CurrentSmtpAddress = result.ReceivedBySmtpAddress;
                }

                folder = mail.GetFolder();
                if (folder != null)
                {
                    store = folder.Store;
                    if (store != null)
                    {
                        // IsInSentMailFolder is set whichever rule later picks CurrentSmtpAddress.
                        result.IsInSentMailFolder = store.IsInDefaultFolder(folder, OlDefaultFolders.olFolderSentMail);

                        result.MailboxOwnerSmtpAddress = store.GetMailboxOwnerSmtpAddress();
                        result.StoreUserSmtpAddress = store.GetUserSmtpAddress();
                        result.AccountSmtpAddresses = store.GetAccountSmtpAddresses().ToList();

                        // The store's own identities are used only when the received-side
                        // addresses gave nothing.
                        if (string.IsNullOrEmpty(result.CurrentSmtpAddress))
                        {
                            if (!string.IsNullOrEmpty(result.MailboxOwnerSmtpAddress))
                            {
                                result.CurrentSmtpAddress = result.MailboxOwnerSmtpAddress;
                            }
                            else if (!string.IsNullOrEmpty(result.StoreUserSmtpAddress))
                            {
                                result.CurrentSmtpAddress = result.StoreUserSmtpAddress;
                            }
                            else if (result.AccountSmtpAddresses.Any())
                            {
                                // Example: accounts A and B, no sent-representing address, sender
                                // B: the sender test matches and B becomes current. When none of
                                // the item's identities is an account, the first account that also
                                // appears among the recipients is taken.
                                if (result.AccountSmtpAddresses.Count == 1)
                                {
                                    result.CurrentSmtpAddress = result.AccountSmtpAddresses.First();
                                }
                                else
                                {
                                    if (!string.IsNullOrEmpty(result.SentRepresentingSmtpAddress) && result.AccountSmtpAddresses.Contains(result.SentRepresentingSmtpAddress, StringComparer.InvariantCultureIgnoreCase))
                                    {
                                        result.CurrentSmtpAddress = result.SentRepresentingSmtpAddress;
                                    }
                                    else if (!string.IsNullOrEmpty(result.SenderSmtpAddress) && result.AccountSmtpAddresses.Contains(result.SenderSmtpAddress, StringComparer.InvariantCultureIgnoreCase))
                                    {
                                        result.CurrentSmtpAddress = result.SenderSmtpAddress;
                                    }
                                    else if (!string.IsNullOrEmpty(result.ReceivedRepresentingSmtpAddress) && result.AccountSmtpAddresses.Contains(result.ReceivedRepresentingSmtpAddress, StringComparer.InvariantCultureIgnoreCase))
                                    {
                                        result.CurrentSmtpAddress = result.ReceivedRepresentingSmtpAddress;
                                    }
                                    else if (!string.IsNullOrEmpty(result.ReceivedBySmtpAddress) && result.AccountSmtpAddresses.Contains(result.ReceivedBySmtpAddress, StringComparer.InvariantCultureIgnoreCase))
                                    {
                                        result.CurrentSmtpAddress = result.ReceivedBySmtpAddress;
                                    }
                                    else if (result.RecipientSmtpAddresses.Any())
                                    {
                                        // FirstOrDefault yields null when no account is among the
                                        // recipients; the final fallback below then applies.
                                        result.CurrentSmtpAddress = result.AccountSmtpAddresses.FirstOrDefault(a => result.RecipientSmtpAddresses.Contains(a, StringComparer.InvariantCultureIgnoreCase));
                                    }
                                }
                            }
                        }
                    }
                }

                // Also reached when the item has no folder or store. Unlike the several-accounts
                // branch, these addresses are taken without checking them against any account
                // list.
                if (string.IsNullOrEmpty(result.CurrentSmtpAddress))
                {
                    if (!string.IsNullOrEmpty(result.SentRepresentingSmtpAddress))
                    {
                        result.CurrentSmtpAddress = result.SentRepresentingSmtpAddress;
                    }
                    else if (!string.IsNullOrEmpty(result.SenderSmtpAddress))
                    {
                        result.CurrentSmtpAddress = result.SenderSmtpAddress;
                    }
                }
            }
            catch (COMException)
            {
                // COMException
            }
            finally
            {
                // Store before folder, the reverse of acquisition; the Recipient wrappers read
                // above were already released inside their own helpers.
                if (store != null && Marshal.IsComObject(store))
                {
                    Marshal.ReleaseComObject(store);
                }
                if (folder != null && Marshal.IsComObject(folder))
                {
                    Marshal.ReleaseComObject(folder);
                }
            }
            // Returned even after a COMException, with whatever fields had been set by then.
            return result;
        }

        #endregion ResolveSmtpAddresses
    }
}
