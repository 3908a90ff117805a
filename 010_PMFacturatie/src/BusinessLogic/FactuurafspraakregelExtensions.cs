/*
 * Copies an agreement rule line: Copy builds a new line with the article-or-work-code flag and the
 * work code, article and staff member, each as key and navigation property, and CopyTo adds such a
 * copy to a target agreement.
 */
using BRANODEX.Facturatie.Domain;
using System;

namespace PM_Facturatie.BusinessLogic
{
    internal static class FactuurafspraakregelExtensions
    {
        public static Factuurafspraakregel Copy(this Factuurafspraakregel bronFactuurafspraakregel)
        {
            if (bronFactuurafspraakregel == null)
                throw new ArgumentNullException("bronFactuurafspraakregel");

            var doelFactuurafspraakregel = new Factuurafspraakregel()
            {
                IsArtikel = bronFactuurafspraakregel.IsArtikel,

                WerkcodeID = bronFactuurafspraakregel.WerkcodeID,
                Werkcode = bronFactuurafspraakregel.Werkcode,

                ArtikelID = bronFactuurafspraakregel.ArtikelID,
                Artikel = bronFactuurafspraakregel.Artikel,

                PersoneelslidID = bronFactuurafspraakregel.PersoneelslidID,
                Personeelslid = bronFactuurafspraakregel.Personeelslid,
            };

            return doelFactuurafspraakregel;
        }

        public static Factuurafspraakregel CopyTo(this Factuurafspraakregel bronFactuurafspraakregel, Factuurafspraak doelFactuurafspraak)
        {
            if (bronFactuurafspraakregel == null)
                throw new ArgumentNullException("bronFactuurafspraakregel");
            
            if (doelFactuurafspraak == null)
                throw new ArgumentNullException("doelFactuurafspraak");

            var doelFactuurafspraakregel = bronFactuurafspraakregel.Copy();
            doelFactuurafspraak.Afspraakregels.Add(doelFactuurafspraakregel);

            // Returns the source line, not the new copy; a caller that needs the copy has to read
            // it from the target's Afspraakregels.
            return bronFactuurafspraakregel;
        }
    }
}
