namespace UserInterface.ViewModels
{
    /// <summary>
    /// The steps of DatabaseConversieViewModel.
    /// </summary>
    public enum DbConversieStatus
    {
        StartDbConversie,
        StartActieveGebruikers,
        RunningDbConversie,
        Ready
    }
}
