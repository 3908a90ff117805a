/*
 * Lets the user pick one report variable from a list handed to the constructor, narrowed by a
 * category. Each category maps to one or more prefixes, and ZoekVariables keeps the variables
 * whose ToString text starts with one of them. Changing the category re-filters
 * FilteredReportVariables and clears CurrentVariable, so a selection never survives a category
 * change. CanConfirm stays false until a variable is picked again.
 */
namespace PM_Facturatie.ViewModels
{
    using System;
    using System.Collections.Generic;
    using System.Linq;
    using BRANODEX.Facturatie.Domain;
    using PM_Facturatie.MVVM;

    public class ReportVariableSelectViewModel : DialogViewModel
    {
        #region Fields

        ReportVariableType reportVariableType;

        /// <summary>
        /// Nullable so that null can mean nothing is selected, which is what CanConfirm tests.
        /// </summary>
        ReportVariable? currentVariable;

        List<ReportVariable> reportVariables;

        List<ReportVariable> filteredReportVariables;

        #endregion

        #region Properties

        public ReportVariableType ReportVariableType
        {
            get { return this.reportVariableType; }

            // There is no equality check, so assigning the current category again still re-filters
            // and clears the selection.
            set
            {
                this.reportVariableType = value;
                this.FilteredReportVariables = this.ZoekVariables();
                this.RaisePropertyChanged("ReportVariableType");
            }
        }

        public ReportVariable? CurrentVariable
        {
            get { return this.currentVariable; }

            set
            {
                this.currentVariable = value;
                this.RaisePropertyChanged("CurrentVariable");
            }
        }

        public List<ReportVariable> FilteredReportVariables
        {
            get { return this.filteredReportVariables; }

            set
            {
                this.filteredReportVariables = value;
                this.RaisePropertyChanged("FilteredReportVariables");
            }
        }

        #endregion

        #region Constructors

        public ReportVariableSelectViewModel(List<ReportVariable> reportVariables)
        {
            this.WindowTitle = "Selecteer een variabele";
            this.IsReadOnly = true;
            this.InitialWidth = 310;
            this.InitialHeight = 720;
            this.Image = "pack://application:,,,/PM.Images;component/Dark/Search48.png";

            // Must be stored before ZoekVariables runs, because the filter enumerates this list.
            this.reportVariables = reportVariables;

            // The first list uses the category field's default value, since nothing has assigned
            // it yet.
            this.FilteredReportVariables = ZoekVariables();
        }

        #endregion

        private List<ReportVariable> ZoekVariables()
        {
            // Clearing here resets the selection on every re-filter, the constructor's one
            // included.
            this.CurrentVariable = null;

            Func<ReportVariable, bool> filter = null;

            switch (this.ReportVariableType)
            {
                case ReportVariableType.Alles:
                    filter = v => true;
                    break;

                case ReportVariableType.Factuur:
                    // The Factuur category also takes Totaal_ variables, so totals are listed with
                    // the invoice fields.
                    filter = v => v.ToString().StartsWith("Factuur_") || v.ToString().StartsWith("Totaal_");
                    break;

                case ReportVariableType.Afspraak:
                    filter = v => v.ToString().StartsWith("Afspraak_");
                    break;

                case ReportVariableType.Abonnement:
                    filter = v => v.ToString().StartsWith("Abonnement_");
                    break;

                case ReportVariableType.Klant:
                    filter = v => v.ToString().StartsWith("Klant_");
                    break;

                case ReportVariableType.Entiteit:
                    filter = v => v.ToString().StartsWith("Entiteit_");
                    break;

                case ReportVariableType.Datum:
                    // WeekEnJaar_ needs its own check because it does not start with "Week_": the
                    // character after "Week" is "E".
                    filter = v => v.ToString().StartsWith("Periode_") || v.ToString().StartsWith("Week_") || v.ToString().StartsWith("WeekEnJaar_") || v.ToString().StartsWith("Datum_");
                    break;

                case ReportVariableType.Email:
                    filter = v => v.ToString().StartsWith("Email_");
                    break;
            }

            // Where keeps the order of the constructor's list, so the filtered list follows that
            // order.
            return this.reportVariables.Where(filter).ToList();
        }

        protected override bool CanConfirm()
        {
            return this.CurrentVariable != null;
        }
    }
}
