namespace PM_Facturatie.ViewModels
{
    public enum ShowActiveInactiveOrAllRecords
    {
        All,
        OnlyActive,
        OnlyInActive
    }
}
