namespace BRANODEX.Domain
{
    /// <summary>
    /// The kinds of child relations (KindrelatieType rows).
    /// </summary>
    public enum KindrelatieTypeID
    {
        WettelijkErkendKind
    }
}
