namespace BRANODEX.Connect.Twinfield
{
    /// <summary>
    /// An office (administration) the signed-in user can reach.
    /// </summary>
    public class Company
    {
        public string Code { get; set; }

        public string Name { get; set; }
    }
}
