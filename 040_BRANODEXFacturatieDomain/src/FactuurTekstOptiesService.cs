using System.Text.RegularExpressions;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// Copies invoice texts from a basis invoice or agreement to a new one; with the option
    /// BasisFactuurVervangBoekjaar the old book year in a text is replaced by the new one.
    /// </summary>
    public class FactuurTekstOptiesService
    {
        private readonly FactuurregelTekstOpties tekstOptie;
        private readonly int? oudBoekjaar;
        private readonly int? nieuwBoekjaar;

        public FactuurTekstOptiesService(FactuurregelTekstOpties tekstOptie, int? oudBoekjaar, int? nieuwBoekjaar)
        {
            this.tekstOptie = tekstOptie;
            this.oudBoekjaar = oudBoekjaar;
            this.nieuwBoekjaar = nieuwBoekjaar;
        }

        /// <summary>
        /// "Jaarrekening 2023" becomes "Jaarrekening 2024" for 2023 → 2024; a year that is part of a
        /// longer number is left alone, and so is every text when the option or a year is missing.
        /// </summary>
        public string ReplaceBookyear(string tekst)
        {
            if (string.IsNullOrEmpty(tekst) || tekstOptie != FactuurregelTekstOpties.BasisFactuurVervangBoekjaar
                || !(oudBoekjaar > 0) || !(nieuwBoekjaar > 0) || oudBoekjaar == nieuwBoekjaar)
            {
                return tekst;
            }
            return Regex.Replace(tekst, @"(?<!\d)" + oudBoekjaar.Value + @"(?!\d)", nieuwBoekjaar.Value.ToString());
        }
    }
}
