/*
 * Defines the kinds of address an IAddress can carry, each with a localized display name taken
 * from the DisplayNames resources.
 */
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Online.Crm
{
    /// <summary>
    /// Specifies the type of an address.
    /// </summary>
    public enum AddressType
    {
        /// <summary>
        /// NotSet is 0, so an address whose type was never assigned reads as NotSet; its label uses
        /// the shared NotSet resource key.
        /// </summary>
        [Display(ResourceType = typeof(Resources.DisplayNames), Name = nameof(Resources.DisplayNames.NotSet))]
        NotSet,
        [Display(ResourceType = typeof(Resources.DisplayNames), Name = nameof(Resources.DisplayNames.AddressType_Registered))]
        Registered,
        [Display(ResourceType = typeof(Resources.DisplayNames), Name = nameof(Resources.DisplayNames.AddressType_Postal))]
        Postal,
        [Display(ResourceType = typeof(Resources.DisplayNames), Name = nameof(Resources.DisplayNames.AddressType_Invoice))]
        Invoice,
        [Display(ResourceType = typeof(Resources.DisplayNames), Name = nameof(Resources.DisplayNames.AddressType_Statutory))]
        Statutory
    }
}
