using System.ComponentModel.DataAnnotations;
using UserInterface.Online.Resources;

namespace UserInterface.Online.Crm.Migrations
{
    public enum ValidationStatus
    {
        [Display(Name = nameof(DisplayNames.ValidationStatus_NotSet), ResourceType = typeof(DisplayNames))]
        NotSet,
        [Display(Name = nameof(DisplayNames.ValidationStatus_InProgress), ResourceType = typeof(DisplayNames))]
        InProgress,
        [Display(Name = nameof(DisplayNames.ValidationStatus_Completed), ResourceType = typeof(DisplayNames))]
        Completed,
        [Display(Name = nameof(DisplayNames.ValidationStatus_Failed), ResourceType = typeof(DisplayNames))]
        Failed
    }
}
