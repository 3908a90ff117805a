using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Online.Crm
{

    ///////////////////////////////////////////////////////////
    public enum PersonStatus
    {
        ///////////////////////////////////////////////////////
        [Display(
          ResourceType = typeof(BRANODEX.Online.Crm.Resources.DisplayNames),
          Name = "PersonState_Active"
        )]
        Active = 0,

        ///////////////////////////////////////////////////////
        [Display(
          ResourceType = typeof(BRANODEX.Online.Crm.Resources.DisplayNames),
          Name = "PersonState_NotActive"
        )]
        Inactive = 1,

        ///////////////////////////////////////////////////////
        [Display(
          ResourceType = typeof(BRANODEX.Online.Crm.Resources.DisplayNames),
          Name = "PersonState_Deceased"
        )]
        Deceased = 2
    }
}
