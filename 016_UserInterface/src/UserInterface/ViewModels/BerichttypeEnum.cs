namespace UserInterface.ViewModels
{
    /// <summary>
    /// The kinds of staff message (tblNotities.NotitieTypeID); a plain message is type 1.
    /// </summary>
    public enum BerichttypeEnum
    {
        Bericht = 1,
        Antwoord = 2,
        Doorsturen = 3
    }

    /// <summary>
    /// The priorities of a staff message (tblNotities.PrioriteitID); normal is 2.
    /// </summary>
    public enum BerichtPrioriteitEnum
    {
        Laag = 1,
        Normaal = 2,
        Hoog = 3
    }
}
