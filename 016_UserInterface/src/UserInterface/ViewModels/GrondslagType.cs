namespace UserInterface.ViewModels
{
    /// <summary>
    /// The basis of the annual report whose accounting policies are edited.
    /// </summary>
    public enum GrondslagType
    {
        Commercieel,
        Fiscaal
    }
}
