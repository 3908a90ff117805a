namespace UserInterface.ViewModels
{
    /// <summary>
    /// What BerichtEditViewModel does with the message it opens.
    /// </summary>
    public enum BerichtCommandID
    {
        Nieuw,
        Wijzigen,
        Beantwoorden,
        Doorsturen
    }
}
