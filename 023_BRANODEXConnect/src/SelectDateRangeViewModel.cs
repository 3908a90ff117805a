using System;
using System.ComponentModel;
using System.Runtime.CompilerServices;
using System.Windows.Input;

namespace BRANODEX.Connect
{
    /// <summary>
    /// Model of the dialog in which the user confirms or changes the date range of a trial balance. It starts
    /// at the first day of the book year and ends at the last day of the period, a period being the book year
    /// divided into the given number of periods (whole months where 12 allows it, days otherwise).
    /// </summary>
    public class SelectDateRangeViewModel : INotifyPropertyChanged
    {
        private DateTime? _startDate;
        private DateTime? _endDate;

        public SelectDateRangeViewModel(int year, int period, int numberOfPeriods)
        {
            Year = year;
            Period = period;
            NumberOfPeriods = numberOfPeriods > 0 ? numberOfPeriods : 12;

            var start = new DateTime(year, 1, 1);
            StartDate = start;
            EndDate = 12 % NumberOfPeriods == 0
                ? start.AddMonths(period * 12 / NumberOfPeriods).AddDays(-1)
                : start.AddDays(Math.Round(start.AddYears(1).Subtract(start).TotalDays * period / NumberOfPeriods) - 1);

            ConfirmCommand = new RelayCommand(_ => Confirmed?.Invoke(this, EventArgs.Empty), _ => StartDate.HasValue && EndDate.HasValue && StartDate <= EndDate);
            CancelCommand = new RelayCommand(_ => Canceled?.Invoke(this, EventArgs.Empty));
        }

        public int Year { get; }

        public int Period { get; }

        public int PeriodNumber => Period;

        public int NumberOfPeriods { get; }

        public DateTime? StartDate { get => _startDate; set { _startDate = value; OnPropertyChanged(); } }

        public DateTime? EndDate { get => _endDate; set { _endDate = value; OnPropertyChanged(); } }

        public ICommand ConfirmCommand { get; }

        public ICommand CancelCommand { get; }

        public event EventHandler Confirmed;

        public event EventHandler Canceled;

        public event PropertyChangedEventHandler PropertyChanged;

        private void OnPropertyChanged([CallerMemberName] string propertyName = "")
        {
            PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(propertyName));
        }
    }

    /// <summary>
    /// The same model under the name the window-based connectors use.
    /// </summary>
    public class SelectDateRangeWindowModel : SelectDateRangeViewModel
    {
        public SelectDateRangeWindowModel(int year, int period, int numberOfPeriods) : base(year, period, numberOfPeriods)
        {
        }
    }
}
