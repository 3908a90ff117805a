namespace PM_Facturatie.ViewModels
{
    /// <summary>
    /// One Outlook mail account in the account selection dialog.
    /// </summary>
    public class OutlookAccountViewModel
    {
        public string DisplayName { get; set; }
        public string EmailAddress { get; set; }

        public override string ToString()
        {
            return string.IsNullOrEmpty(DisplayName) ? EmailAddress : string.Format("{0} <{1}>", DisplayName, EmailAddress);
        }
    }
}
