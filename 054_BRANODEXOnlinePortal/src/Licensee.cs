namespace BRANODEX.Online.Portal
{
    public class Licensee : ILicensee
    {
        public string LicenseeNumber { get; set; }

        public string FullName { get; set; }

        public override string ToString()
        {
            return $"{LicenseeNumber} {FullName}";
        }
    }
}
