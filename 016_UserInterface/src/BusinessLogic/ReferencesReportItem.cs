/*
 * A mutable data holder that pairs two strings with a deletable flag; the constructor only copies
 * its three arguments into the settable properties.
 */
using System;

namespace BusinessLogic
{
    public class ReferencesReportItem
    {
        public bool IsDeletable { get; set; }
        public String Omschrijving { get; set; }
        public String Waarde { get; set; }

        public ReferencesReportItem(bool isDeletable, String omschrijving, String waarde)
        {
            IsDeletable = isDeletable; 
            Omschrijving = omschrijving;
            Waarde = waarde;
        }
    }
}
