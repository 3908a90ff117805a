using System.ComponentModel;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// unknown, which is 0, is the default and has no Description. The other members carry
    /// user-facing texts, and the second one replaces the financial year.
    /// </summary>
    public enum FactuurregelTekstOpties
    {
        /// <summary>
        /// Geen regeltype.
        /// </summary>
        unknown = 0,

        /// <summary>
        /// Hardcoded tekst.
        /// </summary>
        [Description("Tekst zoals op de periodefacturen van de basis factuurafspraak.")]
        ZoalsOpBasisFactuur = 1,

        /// <summary>
        /// Hard coded tekst waarbij het boekjaar vervangen wordt.
        /// </summary>
        [Description("Tekst zoals op de periodefacturen van de bassis factuurafspraak, maar vervang het boekjaar.")]
        BasisFactuurVervangBoekjaar = 2,

        // Names the invoicing program uses for these values.
        OmschrijvingBasisFactuur = ZoalsOpBasisFactuur,
        BoekjaarEnOmschrijvingBasisFactuur = BasisFactuurVervangBoekjaar,
        AangepastOnafhankelijkUrenregels = 3
    }
}
