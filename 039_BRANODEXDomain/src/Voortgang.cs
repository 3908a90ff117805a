/*
 * A list of Werkcodevoortgang items for one year fixed at construction; PreviousJaar is simply
 * Jaar minus one.
 */
using System.Collections.Generic;

namespace BRANODEX.Domain
{
    public class Voortgang : List<Werkcodevoortgang>
    {
        private int jaar;

        public int Jaar { get { return jaar; } }

        public int PreviousJaar { get { return jaar - 1; } }

        private Voortgang() { }

        public Voortgang(int jaar)
        {
            this.jaar = jaar;
        }
    }
}
