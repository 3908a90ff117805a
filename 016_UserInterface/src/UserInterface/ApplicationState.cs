using System.Collections.Generic;
using BRANODEX.Domain;

namespace UserInterface
{
    /// <summary>
    /// State of this process that outlives single screens: the signed-in staff member, the relation
    /// shown on the relation card and the relations consulted last.
    /// </summary>
    public class ApplicationState
    {
        private static ApplicationState _current;

        public static ApplicationState Current => _current ?? (_current = new ApplicationState());

        public Personeelslid Gebruiker { get; set; }

        public Relatie Relatie { get; set; }

        public List<Relatie> RelatiesHistorie { get; set; } = new List<Relatie>();
    }
}
