namespace PM_Facturatie.ViewModels
{
    /// <summary>
    /// How work codes or articles are chosen in a multi-select dialog.
    /// </summary>
    public enum WerkcodeSelectionType
    {
        Single,
        Range,
        Bundel,
        All
    }
}
