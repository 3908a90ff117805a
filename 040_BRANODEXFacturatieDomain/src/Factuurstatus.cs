namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// Values do not follow the workflow: PreConcept is 5 while Concept is 1, so comparing statuses
    /// by number is meaningless. No member has value 0.
    /// </summary>
    public enum Factuurstatus
    {
        /// <summary>
        /// Concepten zijn gemaakt en kunnen nog regels verschuiven en bedragen wijzigen. Deze factuur kan per formulier als 'Conceptfactuur' worden afgedrukt.
        /// </summary>
        Concept = 1,

        /// <summary>
        /// Voor definitieve facturen kan het formulier 'Conceptfactuur' worden afgedrukt. Deze facturen worden verzonden.
        /// </summary>
        Definitief = 2,

        /// <summary>
        /// Facturen die zijn verstuurd kunnen niet meer worden gewijzigd.
        /// </summary>
        Verzonden = 3,

        /// <summary>
        /// Betaalde facturen zijn ook niet meer te wijzigen.
        /// </summary>
        Betaald = 4,

        /// <summary>
        /// Preconcepten zijn automatisch gegenereerd en moeten worden bijgewerkt.
        /// </summary>
        PreConcept = 5,

        // Names the invoicing program uses for these values.
        Preconcept = PreConcept,
        Pre_Concept = PreConcept,
        Verstuurd = Verzonden,
        Ongefactureerd = 6,
        Klaar = 7,
        Gecontracteerd = 8,
        Ingetrokken = 9,
        VerzendenOpHold = 10
    }
}
