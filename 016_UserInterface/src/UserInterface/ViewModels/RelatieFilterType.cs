namespace UserInterface.ViewModels
{
    /// <summary>
    /// Which kinds of relation a selection dialog offers: None and All show the relation type
    /// selectors, Overheidsinstanties and All the government body selectors.
    /// </summary>
    public enum RelatieFilterType
    {
        None,
        All,
        Relaties,
        Overheidsinstanties
    }
}
