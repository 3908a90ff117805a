namespace BRANODEX.Online.Portal
{
    /// <summary>
    /// A licensee of the online platform.
    /// </summary>
    public interface ILicensee
    {
        string LicenseeNumber { get; }

        string FullName { get; }
    }
}
