/*
 * Lists, for one RelatieVrijVeld, every relation that holds a value for it. The constructor stores
 * the field and the caller's context, builds a subtitle from the field's name and loads the values
 * right away through getValues. getValues turns each matching RelatieVrijeVeldWaarden row into the
 * nested RelatieVrijVeldValue row type. Each row holds the relation's name and search code and the
 * stored value.
 */
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using BRANODEX.Domain;
using UserInterface.MVVM;

namespace UserInterface.ViewModels
{
    internal class VrijVeldValuesViewModel : DialogViewModel
    {
        /// <summary>
        /// The caller's context; getValues reads through it.
        /// </summary>
        private Entities ParentDbContext;

        private RelatieVrijVeld selectedRelatieVrijVeld;
        public RelatieVrijVeld SelectedRelatieVrijVeld
        {
            get
            {
                return selectedRelatieVrijVeld;
            }
            set
            {
                selectedRelatieVrijVeld = value;
                this.RaisePropertyChanged(nameof(SelectedRelatieVrijVeld));
            }
        }

        private string subTitle;
        public string SubTitle
        {
            get
            {
                return subTitle;
            }
            set
            {
                subTitle = value;
                this.RaisePropertyChanged(nameof(SubTitle));
            }
        }

        private List<RelatieVrijVeldValue> relatieVrijVeldValues;
        public List<RelatieVrijVeldValue> RelatieVrijVeldValues
        {
            get
            {
                return relatieVrijVeldValues;
            }
            set
            {
                relatieVrijVeldValues = value;
                this.RaisePropertyChanged(nameof(RelatieVrijVeldValues));
            }
        }

        public VrijVeldValuesViewModel(RelatieVrijVeld vrijveld, Entities entities)
        {
            this.SelectedRelatieVrijVeld  = vrijveld;
            this.ParentDbContext = entities;

            this.SubTitle = "Getoond wordt het vrij veld \"" + this.SelectedRelatieVrijVeld.Naam + "\"";

            // Values are loaded once here, and nothing in this class reloads them later.
            getValues();
        }

        private void getValues()
        {
            if (this.SelectedRelatieVrijVeld != null)
            {
                // With no selected field the list stays null. The filter and the projection form a
                // single database query, so the rows are built from query results rather than from
                // loaded entities. Plaats is always filled with the fixed text "onbekend" rather
                // than a value read from the relation.
                this.RelatieVrijVeldValues = ParentDbContext.RelatieVrijeVeldWaarden.Include(vv => vv.Relatie)
                                                                                    .Where(vv => vv.VrijVeldID == this.SelectedRelatieVrijVeld.ID)
                                                                                    .Select(vv => new RelatieVrijVeldValue
                                                                                    {
                                                                                        Naam = vv.Relatie.Naam,
                                                                                        Plaats = "onbekend",
                                                                                        zoekcode = vv.Relatie.Zoekcode,
                                                                                        VrijVeldWaarde = vv.Waarde
                                                                                    })
                                                                                    .ToList();
            }
        }

        /// <summary>
        /// A plain row type for display, not an entity. Its zoekcode property is lower-case as it
        /// stands, and bindings by name must use that spelling.
        /// </summary>
        public class RelatieVrijVeldValue
        {
            public string zoekcode { get; set; }
            public string Naam { get; set; }
            public string Plaats { get; set; }
            public string VrijVeldWaarde { get; set; }
        }


    }
}
