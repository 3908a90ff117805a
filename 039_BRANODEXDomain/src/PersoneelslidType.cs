namespace BRANODEX.Domain
{
    /// <summary>
    /// The roles a member of staff can have towards a client.
    /// </summary>
    public enum PersoneelslidType
    {
        Accountant,
        Clientbegeleider,
        Declarant,
        FiscaalAdviseur,
        Klantbegeleider,
        Kwaliteitsbeoordelaar
    }
}
