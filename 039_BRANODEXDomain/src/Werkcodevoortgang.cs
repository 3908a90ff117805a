using System.ComponentModel;

namespace BRANODEX.Domain
{
    /// <summary>
    /// Werkcode met voortgang voor weergave.
    /// </summary>
    public class Werkcodevoortgang:INotifyPropertyChanged
    {
        #region Fields

        private Werkcode werkcode;
        private int? totaalAantal;
        private int? aantalAfgerond;
        private int? totaalAantalPreviousYear;
        private int? aantalAfgerondPreviousYear;

        #endregion

        #region Properties

        /// <summary>
        /// Gets or sets the Werkcode.
        /// </summary>
        public Werkcode Werkcode
        {
            get
            {
                return werkcode;
            }
            set
            {
                // Assigning the same instance raises no notification.
                if (value == werkcode) return;
                werkcode = value;
                RaisePropertyChanged("Werkcode");
            }
        }

        /// <summary>
        /// Gets or sets the total number of work activities.
        /// </summary>
        public int? TotaalAantal
        {
            get
            {
                return totaalAantal;
            }
            set
            {
                // There is no equality check, so every assignment notifies. The computed
                // percentage and status text have no setters, so their names must be raised here
                // for bound screens to refresh.
                totaalAantal = value;
                RaisePropertyChanged("TotaalAantal");
                RaisePropertyChanged("PercentageAfgerond");
                RaisePropertyChanged("StatusTekst");
            }
        }

        /// <summary>
        /// Gets or sets the number of completed work activities.
        /// </summary>
        public int? AantalAfgerond
        {
            get
            {
                return aantalAfgerond;
            }
            set
            {
                aantalAfgerond = value;
                RaisePropertyChanged("AantalAfgerond");
                RaisePropertyChanged("PercentageAfgerond");
                RaisePropertyChanged("StatusTekst");
            }
        }

        /// <summary>
        /// Gets or sets the total number of work activities for the previous year.
        /// </summary>
        public int? TotaalAantalPreviousYear
        {
            get
            {
                return totaalAantalPreviousYear;
            }
            set
            {
                // Previous-year counts only affect the previous-year percentage and text.
                totaalAantalPreviousYear = value;
                RaisePropertyChanged("TotaalAantalPreviousYear");
                RaisePropertyChanged("PercentageAfgerondPreviousYear");
                RaisePropertyChanged("StatusTekstPreviousYear");
            }
        }

        /// <summary>
        /// Gets or sets the number of completed work activities for the previous year.
        /// </summary>
        public int? AantalAfgerondPreviousYear
        {
            get
            {
                return aantalAfgerondPreviousYear;
            }
            set
            {
                aantalAfgerondPreviousYear = value;
                RaisePropertyChanged("AantalAfgerondPreviousYear");
                RaisePropertyChanged("PercentageAfgerondPreviousYear");
                RaisePropertyChanged("StatusTekstPreviousYear");
            }
        }

        /// <summary>
        /// Gets the percentage completed.
        /// </summary>
        public int? PercentageAfgerond
        {
            get
            {
                // Null rather than zero when the total is missing, zero or negative, or the done
                // count is missing, so division by zero never happens.
                if ((TotaalAantal == null) || (TotaalAantal <= 0) || (AantalAfgerond == null)) return null;
                // Integer division truncates and the result is not clamped: 2 of 3 gives 66, and 5
                // of 4 gives 125.
                return (100 * AantalAfgerond) / TotaalAantal;
            }
        }

        /// <summary>
        /// Gets the percentage completed for the previous year.
        /// </summary>
        public int? PercentageAfgerondPreviousYear
        {
            get
            {
                if ((TotaalAantalPreviousYear == null) || (TotaalAantalPreviousYear <= 0) || (AantalAfgerondPreviousYear == null)) return null;
                return (100 * AantalAfgerondPreviousYear) / TotaalAantalPreviousYear;
            }
        }

        /// <summary>
        /// Gets the display text.
        /// </summary>
        public string StatusTekst
        {
            get
            {
                return CreateStatusTekst(AantalAfgerond, TotaalAantal);
            }
        }

        /// <summary>
        /// Gets the display text for the previous year.
        /// </summary>
        public string StatusTekstPreviousYear
        {
            get
            {
                return CreateStatusTekst(AantalAfgerondPreviousYear, TotaalAantalPreviousYear);
            }
        }

        /// <summary>
        /// Gets whether there is no actual data.
        /// </summary>
        public bool IsEmpty
        {
            get
            {
                // True when any one of the four counts is null, not only when all are.
                return ((TotaalAantal == null) || (AantalAfgerond == null) || (TotaalAantalPreviousYear == null) || (AantalAfgerondPreviousYear == null));
            }
        }

        #endregion

        #region Methods

        /// <summary>
        /// Reset the values.
        /// </summary>
        public void Clear()
        {
            // Goes through the setters so that each cleared value and its derived properties
            // notify.
            AantalAfgerond = null;
            TotaalAantal = null;
            AantalAfgerondPreviousYear = null;
            TotaalAantalPreviousYear = null;
        }

        /// <summary>
        /// Creates the display text.
        /// </summary>
        public string CreateStatusTekst(int? aantalAfgerond, int? totaalAantal)
        {
            // A missing or non-positive total gives the fixed "no work" sentence. With a positive
            // total and a null done count, string.Format renders the null as empty, giving " van
            // de 5 werkzaamheden zijn afgerond."; 3 of 5 gives "3 van de 5 werkzaamheden zijn
            // afgerond."
            if ((totaalAantal == null) || (totaalAantal <= 0)) return "Er zijn geen werkzaamheden.";
            return string.Format("{0} van de {1} werkzaamheden zijn afgerond.", aantalAfgerond, totaalAantal);
        }

        #endregion

        #region PropertyChanged

        public event PropertyChangedEventHandler PropertyChanged;

        /// <summary>
        /// Raise the PropertyChanged when property is changed.
        /// </summary>
        protected void RaisePropertyChanged(string propertyName)
        {
            // Skips raising when there are no subscribers.
            if (PropertyChanged != null)
            {
                PropertyChanged(this, new PropertyChangedEventArgs(propertyName));
            }
        }

        #endregion
    }
}
