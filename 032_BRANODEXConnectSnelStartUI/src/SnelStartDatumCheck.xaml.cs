/*
 * Computes a start and end date for a reporting range and shows them in a dialog that the user
 * confirms or cancels. The inputs are the fiscal year, its first month, its period count and the
 * number of reporting periods. The constructor stores these in notifying properties, then runs
 * CalculateDate once for the start date and once for the end date, in that order. The confirm
 * command is enabled only while the start date lies before the end date. Confirming or cancelling
 * sets DialogResult, which closes the dialog.
 */
using System;
using System.Windows;
using System.Windows.Controls;
using System.ComponentModel;

namespace BRANODEX.Connect.SnelStart.UI
{
    /// <summary>
    /// Interaction logic for SnelStartDatumCheck.xaml
    /// </summary>
    public partial class SnelStartDatumCheck : Window, INotifyPropertyChanged
    {
        public SnelStartDatumCheck(int boekjaar, int periode, int aanvangboekjaar, int aantalperioden, int verslagperiodes)
        {
            InitializeComponent();

            Boekjaar = boekjaar;
            Periode = periode;
            AanvangBoekjaar = aanvangboekjaar;
            AantalPerioden = aantalperioden;
            VerslagPeriodes = verslagperiodes;

            // The start pass must run first, because it replaces a VerslagPeriodes of 0 with
            // AantalPerioden, and the end pass then reads that value.
            CalculateDate(false);
            CalculateDate(true);

            // GetAuditFile runs on execute, and CanExecute keeps the command disabled while
            // AanvangsDatum is not before EindDatum.
            this.GetAuditFileCommand = new RelayCommand(
                param => this.GetAuditFile(),
                param => this.CanExecute());

        }

        /// <summary>
        /// Fills AanvangsDatum when eindDatum is false and EindDatum when it is true. It starts
        /// from January 1 of Boekjaar and changes that only for the period layouts the switch
        /// handles. Any other layout leaves both dates at January 1, so CanExecute returns false.
        /// </summary>
        private void CalculateDate(bool eindDatum)
        {
            DateTime dt = new DateTime(Boekjaar, 1, 1);

            if (eindDatum)
            {
                dt = new DateTime(Boekjaar, 1, 1);
            }

            if (VerslagPeriodes == 0)
            {
                // Writes the backing field directly, so no PropertyChanged is raised for
                // VerslagPeriodes.
                verslagPeriodes = AantalPerioden;
            }

            switch (this.VerslagPeriodes)
            {
                // One reporting period covers the whole fiscal year and starts in month
                // AanvangBoekjaar. A month outside 1 to 12 makes the DateTime constructor throw.
                case 1:
                    switch(AantalPerioden)
                    {
                        case 12:
                            if (eindDatum == false)
                            {
                                dt = new DateTime(Boekjaar, AanvangBoekjaar, 1);
                            }
                            else
                            {
                                // Example: Boekjaar 2020 and AanvangBoekjaar 4 give endOfPeriod
                                // 15, so the end date is April 1, 2021 minus one day, which is
                                // March 31, 2021. With AanvangBoekjaar 1, endOfPeriod is 12 and
                                // the end is December 31, 2020.
                                int endOfPeriod = AantalPerioden + AanvangBoekjaar - 1;
                                if (endOfPeriod > 12)
                                {
                                    dt = new DateTime(Boekjaar + 1, endOfPeriod - 12 + 1, 1).AddDays(-1);
                                }
                                else
                                {
                                    dt = new DateTime(Boekjaar, endOfPeriod, 1).AddMonths(1).AddDays(-1);
                                }
                            }
                            break;
                        case 13:
                            // A start month of 13 is clamped to 12 through the backing field,
                            // without a change notification, so the DateTime constructors below
                            // get a valid month.
                            if (AanvangBoekjaar == 13)
                            {
                                aanvangBoekjaar = 12;
                            }

                            if (eindDatum == false)
                            {
                                dt = new DateTime(Boekjaar, AanvangBoekjaar, 1);
                            }
                            else
                            {
                                // Example: AanvangBoekjaar 1 gives endOfPeriod 13, so the end is
                                // January 31 of the next year. A clamped start of 12 gives 24, so
                                // the end is December 31 of the next year.
                                int endOfPeriod = AantalPerioden + AanvangBoekjaar - 1;
                                if (endOfPeriod > 12)
                                {
                                    dt = new DateTime(Boekjaar + 1, endOfPeriod - 12, 1).AddMonths(1).AddDays(-1);
                                }
                                else
                                {
                                    dt = new DateTime(Boekjaar, endOfPeriod, 1).AddMonths(1).AddDays(-1);
                                }
                            }
                            break;
                        case 52:
                        case 53:
                        default:

                            break;
                    }
                    break;
                // Twelve reporting periods map to the calendar year, whatever AanvangBoekjaar
                // holds.
                case 12:
                    if (eindDatum == false)
                    {
                        dt = new DateTime(Boekjaar, 1, 1);
                    }
                    else
                    {
                        dt = new DateTime(Boekjaar, 12, 31);
                    }
                    break;
                case 4:
                case 13:
                case 53:
                default:

                    break;
            }

            // On the start pass this value is overwritten below. On the end pass it resets
            // AanvangsDatum to January 1 of Boekjaar when the fiscal year starts in January.
            if (AanvangBoekjaar == 1)
            {
                this.AanvangsDatum = new DateTime(Boekjaar, 1, 1);
            }
            else
            {
                int pm = AantalPerioden / AanvangBoekjaar;
            }

            if (eindDatum == false)
            {
                this.AanvangsDatum = dt;
            }
            else
            {
                this.EindDatum = dt;
            }
        }

        public void GetAuditFile()
        {
            // On a window shown with ShowDialog, setting DialogResult closes it and returns true
            // to the caller.
            this.DialogResult = true;

        }
        public bool CanExecute()
        {
            // The comparison is strict, so equal dates, as left by unhandled layouts, keep the
            // command disabled.
            return AanvangsDatum < EindDatum;
        }

        private int boekjaar;

        public int Boekjaar
        {
            get { return boekjaar; }
            set
            {
                boekjaar = value;
                this.OnPropertyChanged("Boekjaar");
            }
        }
        private int periode;


        public int Periode
        {
            get { return periode; }
            set
            {
                periode = value;
                this.OnPropertyChanged("Periode");
            }
        }
        private int aantalPerioden;

        public int AantalPerioden
        {
            get { return aantalPerioden; }
            set
            {
                aantalPerioden = value;
                this.OnPropertyChanged("AantalPerioden");
            }
        }
        private int aanvangBoekjaar;

        public int AanvangBoekjaar
        {
            get { return aanvangBoekjaar; }
            set
            {
                aanvangBoekjaar = value;
                this.OnPropertyChanged("AanvangBoekjaar");
            }
        }
        private int verslagPeriodes;

        public int VerslagPeriodes
        {
            get { return verslagPeriodes; }
            set
            {
                verslagPeriodes = value;
                this.OnPropertyChanged("VerslagPeriodes");
            }
        }
        private DateTime aanvangsDatum;

        public DateTime AanvangsDatum
        {
            get { return aanvangsDatum; }
            set
            {
                aanvangsDatum = value;
                this.OnPropertyChanged("AanvangsDatum");
            }
        }
        private DateTime eindDatum;

        public DateTime EindDatum
        {
            get { return eindDatum; }
            set
            {
                eindDatum = value;
                this.OnPropertyChanged("EindDatum");
            }
        }

        public RelayCommand GetAuditFileCommand { get; set; }

        public event PropertyChangedEventHandler PropertyChanged;

        protected virtual void OnPropertyChanged(string propertyName)
        {

            // Copying the delegate to a local means the null check and the call use the same
            // invocation list, even if a handler unsubscribes in between.
            PropertyChangedEventHandler handler = this.PropertyChanged;

            if (handler != null)
            {

                var e = new PropertyChangedEventArgs(propertyName);

                handler(this, e);

            }
        }

        private void Button_Click(object sender, RoutedEventArgs eventArgs)
        {
            // Cancel path: ShowDialog returns false.
            this.DialogResult = false;
        }

    }
}
