/*
 * Defines account types, each labelled with a localized name from the DisplayNames resources
 * through its Display attribute.
 */
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Online.Crm
{
    /// <summary>
    /// Specifies the type of an account.
    /// </summary>
    public enum AccountType
    {
        /// <summary>
        /// None is 0, the default; Both is 1, Supplier 2 and Client 3, matching the int that
        /// IAccount.AccountType holds.
        /// </summary>
        [Display(ResourceType = typeof(Resources.DisplayNames), Name = nameof(Resources.DisplayNames.AccountType_None))]
        None,
        [Display(ResourceType = typeof(Resources.DisplayNames), Name = nameof(Resources.DisplayNames.AccountType_Both))]
        Both,
        [Display(ResourceType = typeof(Resources.DisplayNames), Name = nameof(Resources.DisplayNames.AccountType_Supplier))]
        Supplier,
        [Display(ResourceType = typeof(Resources.DisplayNames), Name = nameof(Resources.DisplayNames.AccountType_Client))]
        Client
    }
}
