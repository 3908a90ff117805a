/*
 * Defines person genders, each shown through a localized name from the DisplayNames resources.
 */
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Online.Crm
{
    /// <summary>
    /// Specifies the gender of a person.
    /// </summary>
    public enum Gender
    {
        /// <summary>
        /// Unknown is 0; IPerson.Gender is a nullable int, so null stays distinct from Unknown.
        /// </summary>
        [Display(ResourceType = typeof(Resources.DisplayNames), Name = nameof(Resources.DisplayNames.Gender_Unknown))]
        Unknown,
        [Display(ResourceType = typeof(Resources.DisplayNames), Name = nameof(Resources.DisplayNames.Gender_Male))]
        Male,
        [Display(ResourceType = typeof(Resources.DisplayNames), Name = nameof(Resources.DisplayNames.Gender_Female))]
        Female
    }
}
