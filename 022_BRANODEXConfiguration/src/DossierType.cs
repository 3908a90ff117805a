namespace BRANODEX.Configuration
{
    /// <summary>
    /// Specifies the kind of settings the DossierSettingsManager has to handle.
    /// </summary>
    public enum DossierType
    {
        /// <summary>
        /// Numeric values follow declaration order; stored numbers would change if members were
        /// reordered.
        /// </summary>
        DigitaalDossier,
        Personeel,
        ContactPersonen
    }
}
