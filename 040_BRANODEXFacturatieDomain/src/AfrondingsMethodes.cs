using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// Descriptions are user-facing text, and geenAfronding still rounds to whole cents. Examples
    /// for 12,49 and 12,50: heleEuros gives 12 and 13, heleEurosNaarBoven gives 13 for both, and
    /// multiples of 5, 10 and 25 give 15, 20 and 25.
    /// </summary>
    public enum AfrondingsMethodes
    {
        /// <summary>
        /// Geen afronding
        /// </summary>
        [Description("Afronding op hele eurocenten")]
        geenAfronding = 0,

        /// <summary>
        /// Rond de bedragen af op hele euro's ( 0,49 en lager wordt 0,00 0,50 en hoger wordt 1,00 )
        /// </summary>
        [Description("Rond de bedragen af op hele euro's ( 0,49 en lager wordt 0,00 0,50 en hoger wordt 1,00)")]
        heleEuros = 1,

        /// <summary>
        /// Rond de bedragen af naar boven op hele euro's
        /// </summary>
        [Description("Rond de bedragen af naar boven op hele euro's")]
        heleEurosNaarBoven = 2,

        /// <summary>
        /// Rond de bedragen af naar boven op veelvoud van 5 euro's
        /// </summary>
        [Description("Rond de bedragen af naar boven op veelvoud van 5 euro's")]
        afrondingOpVeelvoudVan5 = 3,

        /// <summary>
        /// Rond de bedragen af naar boven op veelvoud van 10 euro's
        /// </summary>
        [Description("Rond de bedragen af naar boven op veelvoud van 10 euro's")]
        afrondingOpVeelvoudVan10 = 4,

        /// <summary>
        /// Rond de bedragen af naar boven op veelvoud van 25 euro's
        /// </summary>
        [Description("Rond de bedragen af naar boven op veelvoud van 25 euro's")]
        afrondingOpVeelvoudVan25 = 5,

        // Names the invoicing program uses for these values.
        GeenAfronding = geenAfronding,
        Geen = geenAfronding
    }
}
