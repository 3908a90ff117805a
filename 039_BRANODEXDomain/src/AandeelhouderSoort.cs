namespace BRANODEX.Domain
{
    /// <summary>
    /// Who a shareholder is: a free text name, a private person or a company (relatie).
    /// </summary>
    public enum AandeelhouderSoort
    {
        Tekst,
        Contactpersoon,
        Relatie
    }
}
