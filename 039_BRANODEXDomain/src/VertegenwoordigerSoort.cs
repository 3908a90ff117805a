namespace BRANODEX.Domain
{
    /// <summary>
    /// Who represents a company shareholder: nobody, a free text name or a contact person.
    /// </summary>
    public enum VertegenwoordigerSoort
    {
        None,
        Tekst,
        Contactpersoon
    }
}
