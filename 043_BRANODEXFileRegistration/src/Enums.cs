namespace BRANODEX.File.Registration
{
    public enum MailFlow
    {
        /// <summary>
        /// Default (zero) value, so an unassigned MailFlow reads as NotSet.
        /// </summary>
        NotSet,

        Email,

        PostalMail,

        Fax,

        File,
    }

    public enum AllowExecute
    {
        /// <summary>
        /// Default (zero) value, so an unassigned AllowExecute means Confirm.
        /// </summary>
        Confirm,

        /// <summary>
        /// The same as Confirm: ask the user each time.
        /// </summary>
        Ask = Confirm,

        No,

        Yes,
    }
}
