/*
 * Defines account states whose display names come from the DisplayNames resources.
 */
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Online.Crm
{
    /// <summary>
    /// Specifies the state of an account.
    /// </summary>
    public enum AccountState
    {
        /// <summary>
        /// Active is 0 and Archived is 1; IAccount holds this state as an int.
        /// </summary>
        [Display(ResourceType = typeof(Resources.DisplayNames), Name = nameof(Resources.DisplayNames.AccountState_Active))]
        Active,
        [Display(ResourceType = typeof(Resources.DisplayNames), Name = nameof(Resources.DisplayNames.AccountState_Archived))]
        Archived
    }
}
