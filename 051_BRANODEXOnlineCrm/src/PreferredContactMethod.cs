using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Online.Crm
{

    ///////////////////////////////////////////////////////////
    public enum PreferredContactMethod
    {
        ///////////////////////////////////////////////////////
        [Display(
          ResourceType = typeof(BRANODEX.Online.Crm.Resources.DisplayNames),
          Name = "PreferredContactMethod_Any"
        )]
        Any = 1,

        ///////////////////////////////////////////////////////
        [Display(
          ResourceType = typeof(BRANODEX.Online.Crm.Resources.DisplayNames),
          Name = "PreferredContactMethod_Email"
        )]
        Email = 2,

        ///////////////////////////////////////////////////////
        [Display(
          ResourceType = typeof(BRANODEX.Online.Crm.Resources.DisplayNames),
          Name = "PreferredContactMethod_Phone"
        )]
        Phone = 3,

        ///////////////////////////////////////////////////////
        [Display(
          ResourceType = typeof(BRANODEX.Online.Crm.Resources.DisplayNames),
          Name = "PreferredContactMethod_Fax"
        )]
        Fax = 4,

        ///////////////////////////////////////////////////////
        [Display(
          ResourceType = typeof(BRANODEX.Online.Crm.Resources.DisplayNames),
          Name = "PreferredContactMethod_Mail"
        )]
        Mail = 5
    }
}
