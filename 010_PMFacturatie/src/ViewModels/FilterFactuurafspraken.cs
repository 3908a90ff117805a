/*
 * Holds a set of optional filter values (date, search text, name, relation, year code, entity and
 * status) as plain settable properties with no logic of its own.
 */
using System;
using BRANODEX.Facturatie.Domain;

namespace PM_Facturatie.ViewModels
{
    public class FilterFactuurafspraken
    {
        public DateTime? Datum { get; set; }
        public string ZoekTekst { get; set; }
        public string Naam { get; set; }
        public Relatie Relatie { get; set; }
        public int? SelectedJaarcode { get; set; }
        public Entiteit Entiteit { get; set; }
        public bool? SelectedStatus { get; set; }
    }
}
