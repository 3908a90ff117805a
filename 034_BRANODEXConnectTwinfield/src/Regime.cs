namespace BRANODEX.Connect.Twinfield
{
    /// <summary>
    /// The balance regime the transactions are booked under; the name is sent to the service.
    /// </summary>
    public enum Regime
    {
        Generic,
        Fiscal,
        Commercial,
        Economic
    }
}
