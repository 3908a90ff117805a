using System.ComponentModel.DataAnnotations;
using UserInterface.Online.Resources;

namespace UserInterface.Online.Crm.Migrations
{
    public enum MigrationStatus
    {
        [Display(Name = nameof(DisplayNames.MigrationStatus_NotSet), ResourceType = typeof(DisplayNames))]
        NotSet,
        [Display(Name = nameof(DisplayNames.MigrationStatus_InProgress), ResourceType = typeof(DisplayNames))]
        InProgress,
        [Display(Name = nameof(DisplayNames.MigrationStatus_Completed), ResourceType = typeof(DisplayNames))]
        Completed,
        [Display(Name = nameof(DisplayNames.MigrationStatus_Failed), ResourceType = typeof(DisplayNames))]
        Failed
    }
}
