/*
 * Finds the SMTP address of an Outlook Recipient. GetSmtpAddress first reads the address type
 * through GetAddressType; when it is SMTP in any case and Address is non-empty, Address is
 * returned as is, otherwise the SMTP address property is read through the recipient's
 * PropertyAccessor. Both methods release each accessor they obtain and return null when the
 * property is absent or a COMException occurs.
 */
using System;
using System.Runtime.InteropServices;
using Microsoft.Office.Interop.Outlook;
using WelraLor.Office.Outlook2013.Resources;

namespace WelraLor.Office.Outlook2013
{
    public static class RecipientExtensions
    {
        /// <summary>
        /// ValueOf already returns null for a missing value; the catch here covers a failure while
        /// fetching the accessor itself.
        /// </summary>
        private static string GetAddressType(this Recipient recipient)
        {
            if (recipient == null)
            {
                throw new ArgumentNullException(nameof(recipient));
            }

            PropertyAccessor propertyAccessor = null;
            try
            {
                propertyAccessor = recipient.PropertyAccessor;
                if (propertyAccessor != null)
                {
                    return propertyAccessor.ValueOf<string>(TagPropertySchemaNames.PidTagAddressType);
                }


            }
            catch (COMException)
            {
                // COMException
            }
            finally
            {
                if (propertyAccessor != null && Marshal.IsComObject(propertyAccessor))
                {
                    Marshal.ReleaseComObject(propertyAccessor);
                }
            }
            return null;
        }

        public static string GetSmtpAddress(this Recipient recipient)
        {
            if (recipient == null)
            {
                throw new ArgumentNullException(nameof(recipient));
            }

            PropertyAccessor propertyAccessor = null;
            try
            {
                // Example: a recipient typed "smtp" with Address set is answered from Address; one
                // of another type, or with an empty Address, falls through to the property lookup,
                // which can still return null.
                if(string.Equals(GetAddressType(recipient), "SMTP", StringComparison.InvariantCultureIgnoreCase) && !string.IsNullOrEmpty(recipient.Address))
                {
                    return recipient.Address;
                }
                // A fresh accessor is fetched because GetAddressType released the one it used.
                propertyAccessor = recipient.PropertyAccessor;
                if (propertyAccessor != null)
                {
                    return propertyAccessor.ValueOf<string>(TagPropertySchemaNames.PidTagSmtpAddress);
                }

            }
            catch(COMException)
            {
                // COMException
            }
            finally
            {
                if (propertyAccessor != null && Marshal.IsComObject(propertyAccessor))
                {
                    Marshal.ReleaseComObject(propertyAccessor);
                }
            }
            return null;
        }
    }
}
