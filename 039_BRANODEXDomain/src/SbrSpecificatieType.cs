/*
 * Builds a fixed catalogue of specification types, each a snapshot of properties looked up by
 * number through SbrSpecificatie.GetEigenschappen. Reading the static list creates 63 new
 * instances, and each constructor copies that id's description, level, ID arrays and ordering
 * value.
 */
using System;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Domain
{
    public class SbrSpecificatieType
    {

        /// <summary>
        /// Every read builds a new array and new objects, so two reads share no instances.
        /// </summary>
        public static SbrSpecificatieType[] SbrSpecificatieTypen
        {
            get
            {
                int aantal = 63;

                SbrSpecificatieType[] types = new SbrSpecificatieType[aantal];

                // Ids start at 1, so index 0 holds id 1 and index 62 holds id 63.
                for (int i = 0; i < aantal; i++)
                {
                    types[i] = new SbrSpecificatieType(i + 1);
                }

                return types;
            }
        }

        public int ID { get; set; }

        public string Omschrijving { get; set; }

        public SbrSpecificatieNiveau Niveau { get; set; }

        public int[] FunctieIDs { get; set; }

        public int[] RapportTypeIDs { get; set; }

        public int[] BedrijfsklasseIDs { get; set; }

        public double Volgorde { get; set; }

        public SbrSpecificatieType(int id)
        {

            ID = id;

            // GetEigenschappen runs once for each copied property, six lookups for the same id.
            Omschrijving = SbrSpecificatie.GetEigenschappen(id).Type;
            Niveau = SbrSpecificatie.GetEigenschappen(id).Niveau;
            FunctieIDs = SbrSpecificatie.GetEigenschappen(id).FunctieIDs;
            RapportTypeIDs = SbrSpecificatie.GetEigenschappen(id).RapportTypeIDs;
            BedrijfsklasseIDs = SbrSpecificatie.GetEigenschappen(id).BedrijfsklasseIDs;
            Volgorde = SbrSpecificatie.GetEigenschappen(id).Volgorde;

        }

        public override string ToString()
        {
            // Only the description is shown; a null description gives an empty string.
            return string.Format("{0}", Omschrijving);
        }
    }
}
