/*
 * Wraps one Outlook interop recipient. It reads the recipient's address fields through MAPI
 * property tags and turns them into a MailAddress, reads and sets its To, CC, BCC or originator
 * type, and resolves it with a bounded number of attempts. GetMailAddress resolves first. It then
 * tries the plain e-mail address when the address type is smtp, next the SMTP address property,
 * and finally the primary SMTP address of the Exchange user behind the address entry. Each
 * property read fetches a property accessor, releases it afterwards, and turns a missing value or
 * failed read into the default. Disposing releases the wrapped recipient.
 */
using Microsoft.Office.Interop.Outlook;
using PM_Facturatie.MVVM;
using System;
using System.Net.Mail;
using System.Runtime.InteropServices;

namespace PM_Facturatie
{
    /// <summary>
    /// 
    /// </summary>
    /// <see href="https://msdn.microsoft.com/en-us/library/microsoft.office.interop.outlook.recipient_members%28v=office.14%29.aspx"/>
    public class OutlookRecipient : IDisposable
    {
        #region Constants

        /// <summary>
        /// 
        /// </summary>
        /// <see href="https://msdn.microsoft.com/en-us/library/hh639212"/>
        private const string AddressTypePropertySchemaName = "http://schemas.microsoft.com/mapi/proptag/0x3002001F";

        /// <summary>
        /// 
        /// </summary>
        /// <see href="https://msdn.microsoft.com/en-us/library/hh639212"/>
        private const string EmailAddressPropertySchemaName = "http://schemas.microsoft.com/mapi/proptag/0x3003001F";

        /// <summary>
        /// 
        /// </summary>
        /// <see href="https://msdn.microsoft.com/en-us/library/hh639215"/>
        private const string SmtpAddressPropertySchemaName = "http://schemas.microsoft.com/mapi/proptag/0x39FE001F";

        #endregion

        #region Constructors and Destructors

        /// <summary>
        /// Initializes a new instance of the <see cref="OutlookRecipient"/> class.
        /// </summary>
        /// <param name="application"></param>
        /// <param name="recipient"></param>
        public OutlookRecipient(OutlookApplication application, Recipient recipient)
        {
            // Both references are required. A null argument throws at construction.
            Application = application ?? throw new ArgumentNullException(nameof(application));
            Recipient = recipient ?? throw new ArgumentNullException(nameof(recipient));
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="OutlookRecipient"/> class.
        /// </summary>
        /// <param name="application"></param>
        /// <param name="recipient"></param>
        /// <param name="recipientType"></param>
        public OutlookRecipient(OutlookApplication application, Recipient recipient, OutlookRecipientType recipientType)
            : this(application, recipient)
        {
            // Sets the type on the interop recipient straight away. OutlookRecipients.Add uses
            // this constructor so that each newly added recipient gets its type at once.
            SetRecipientType(recipientType);
        }

        #endregion

        #region Properties

        /// <summary>
        /// 
        /// </summary>
        public OutlookApplication Application
        {
            get;
        }

        /// <summary>
        /// 
        /// </summary>
        protected virtual Recipient Recipient
        {
            get;
        }

        #endregion

        #region Methods

        /// <summary>
        /// 
        /// </summary>
        /// <returns></returns>
        public string GetAddressType()
        {
            // Gives null when the property is missing or cannot be read, because GetProperty is
            // called without a default.
            return GetProperty<string>(AddressTypePropertySchemaName);
        }

        /// <summary>
        /// 
        /// </summary>
        /// <returns></returns>
        public string GetEmailAddress()
        {
            return GetProperty<string>(EmailAddressPropertySchemaName);
        }

        /// <summary>
        /// 
        /// </summary>
        /// <returns></returns>
        public string GetSmtpAddress()
        {
            return GetProperty<string>(SmtpAddressPropertySchemaName);
        }

        /// <summary>
        /// 
        /// </summary>
        /// <returns></returns>
        public MailAddress GetExchangeUserPrimaryMailAddress()
        {
            // Declared outside the try so the finally block can release whichever of the two
            // objects was obtained.
            AddressEntry addressEntry = null;
            ExchangeUser exchangeUser = null;

            try
            {
                addressEntry = Recipient.AddressEntry;
                // The result can be null. It is checked before any of its fields are read.
                exchangeUser = addressEntry.GetExchangeUser();

                // An Exchange user with a null or empty primary SMTP address falls through to the
                // final null return.
                if (exchangeUser != null && !string.IsNullOrEmpty(exchangeUser.PrimarySmtpAddress))
                {
                    // The MailAddress is built from plain strings before the finally block
                    // releases the COM objects, so the returned value does not depend on them.
                    return new MailAddress(exchangeUser.PrimarySmtpAddress, exchangeUser.Name);
                }
            }
#pragma warning disable ERP022 // Unobserved exception in a generic exception handler
            catch
            {
            }
#pragma warning restore ERP022 // Unobserved exception in a generic exception handler
            finally
            {
                // Releases in reverse order of acquisition, on every exit path, including the
                // early return above.
                if (exchangeUser != null)
                {
                    if (Marshal.IsComObject(exchangeUser)) _ = Marshal.ReleaseComObject(exchangeUser);
                }

                if (addressEntry != null)
                {
                    if (Marshal.IsComObject(addressEntry)) _ = Marshal.ReleaseComObject(addressEntry);
                }
            }

            // Reached when there is no Exchange user, when the address is empty, or when any step
            // threw and the empty catch block swallowed it.
            return null;
        }

        /// <summary>
        /// 
        /// </summary>
        /// <returns></returns>
        public MailAddress GetMailAddress()
        {
            // The result is discarded, so an unresolved recipient still goes through the property
            // lookups below.
            _ = Resolve();

            string emailAddress;

            // The address type is compared with "smtp" ignoring case. Any other type skips
            // straight to the SMTP address property.
            if (string.Equals(GetAddressType(), "smtp", StringComparison.InvariantCultureIgnoreCase))
            {
                emailAddress = GetEmailAddress();

                // With type smtp but no e-mail address value, the code falls through to the SMTP
                // address property instead of returning.
                if (emailAddress != null)
                {
                    return new MailAddress(emailAddress, Recipient.Name);
                }
            }

            emailAddress = GetSmtpAddress();

            // For example, if both properties read as null, the Exchange user lookup decides the
            // result, and that lookup may itself return null.
            return emailAddress == null ? GetExchangeUserPrimaryMailAddress() : new MailAddress(emailAddress, Recipient.Name);
        }

        /// <summary>
        /// 
        /// </summary>
        /// <returns></returns>
        public OutlookRecipientType GetRecipientType()
        {
            // A direct numeric cast from the interop type value. Unlike SetRecipientType, there is
            // no mapping and no check.
            return (OutlookRecipientType)Recipient.Type;
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="recipientType"></param>
        /// <see href="https://msdn.microsoft.com/en-us/library/microsoft.office.interop.outlook.recipient.type.aspx"/>
        public void SetRecipientType(OutlookRecipientType recipientType)
        {
            switch (recipientType)
            {
                case OutlookRecipientType.Originator:
                    {
                        Recipient.Type = (int)OlMailRecipientType.olOriginator;
                        break;
                    }
                // To and any unlisted value share this branch, so an unknown type becomes To
                // instead of throwing.
                case OutlookRecipientType.To:
                default:
                    {
                        Recipient.Type = (int)OlMailRecipientType.olTo;
                        break;
                    }
                case OutlookRecipientType.CarbonCopy:
                    {
                        Recipient.Type = (int)OlMailRecipientType.olCC;
                        break;
                    }
                case OutlookRecipientType.BlindCarbonCopy:
                    {
                        Recipient.Type = (int)OlMailRecipientType.olBCC;
                        break;
                    }
            }
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="maximumAttempts"></param>
        /// <returns></returns>
        /// <see href="https://msdn.microsoft.com/en-us/library/microsoft.office.interop.outlook.recipient.resolve.aspx"/>
        public bool Resolve(int maximumAttempts = 10)
        {
            // Starts false, so an exception on the first attempt still leaves the loop condition
            // true and another attempt is made.
            var result = false;
            int attempts = 0;

            do
            {
                attempts += 1;
                try
                {
                    result = Recipient.Resolve();
                }
                catch (Exception exception)
                {
                    // An exception on any attempt other than the one numbered maximumAttempts is
                    // swallowed. The continue jumps to the while condition, which decides whether
                    // to retry.
                    if (attempts != maximumAttempts)
                    {
                        continue;
                    }

                    // The error dialog is shown through the WPF application's dispatcher with
                    // Invoke, which is synchronous, so the rethrow below happens only after that
                    // call returns.
                    System.Windows.Application.Current.Dispatcher.Invoke(() => WindowService.Current.ShowErrorDialog(exception, "Er is een fout opgetreden bij het opzoeken van een ontvanger in de contacten: " + Recipient.Name + "."));

                    // Rethrows the original exception once the dialog call has returned. For
                    // example, with maximumAttempts 3 and three failures in a row, attempts 1 and
                    // 2 are retried silently and attempt 3 shows the dialog and throws.
                    throw;
                }

            } while (!result && attempts <= maximumAttempts);

            // True as soon as an attempt resolves the recipient. Otherwise false once attempts
            // exceeds maximumAttempts.
            return result;
        }

#pragma warning disable S112 // General exceptions should never be thrown
        /// <summary>
        /// 
        /// </summary>
        /// <typeparam name="T"></typeparam>
        /// <param name="schemaName"></param>
        /// <param name="defaultValue"></param>
        /// <returns></returns>
        protected T GetProperty<T>(string schemaName, T defaultValue = default(T))
        {
            // Only null or empty is rejected here. A whitespace-only schema name reaches the
            // accessor, and any failure from it becomes defaultValue through the catch block.
            if (string.IsNullOrEmpty(schemaName))
            {
                throw new ArgumentNullException(nameof(schemaName));
            }

            PropertyAccessor propertyAccessor = null;

            try
            {
                propertyAccessor = Recipient.PropertyAccessor;

                // A null property value is replaced by defaultValue.
                return propertyAccessor.GetProperty(schemaName) ?? defaultValue;
            }
            catch (Exception)
            {
                // Any exception thrown while fetching the accessor or reading or converting the
                // value gives defaultValue.
                return defaultValue;
            }
            finally
            {
                if (propertyAccessor != null)
                {
                    // The accessor is fetched per call and released here on every exit path.
                    if (Marshal.IsComObject(propertyAccessor)) _ = Marshal.ReleaseComObject(propertyAccessor);
                }
            }
        }
#pragma warning restore S112 // General exceptions should never be thrown

        #region IDisposable Members

        private bool _disposed;

        /// <summary>
        /// Performs application-defined tasks associated with freeing, releasing, or resetting unmanaged resources.
        /// </summary>
        public void Dispose()
        {
            Dispose(disposing: true);
            GC.SuppressFinalize(this);
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="disposing"></param>
        protected virtual void Dispose(bool disposing)
        {
            if (_disposed)
            {
                return;
            }

            // The recipient COM object is released on both the Dispose and finalizer paths. The
            // Application reference is left alone.
            if (Recipient != null)
            {
                if (Marshal.IsComObject(Recipient)) _ = Marshal.ReleaseComObject(Recipient);
            }

            _disposed = true;
        }

        /// <summary>
        /// 
        /// </summary>
        ~OutlookRecipient()
        {
            // Runs the same release logic with disposing false, which this class does not check.
            Dispose(disposing: false);
        }

        #endregion

        #endregion
    }
}
