namespace BRANODEX.Domain
{
    /// <summary>
    /// The level an SBR specification is filed on.
    /// </summary>
    public enum SbrSpecificatieNiveau
    {
        None,
        Relatie,
        ContactpersoonFunctie,
        Subject,
        Jaarrekening,
        Raad
    }
}
