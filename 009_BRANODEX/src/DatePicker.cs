using System;
using System.Globalization;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Controls.Primitives;
using System.Windows.Input;

namespace BRANODEX
{
    /// <summary>
    /// DatePicker that shows and reads its date in the DateTimeString format (e.g. "dd-MM-yyyy") and raises
    /// DatePickerPreviewKeyDown for the keys typed in it.
    /// </summary>
    public class DatePicker : System.Windows.Controls.DatePicker
    {
        public static readonly DependencyProperty DateTimeStringProperty =
            DependencyProperty.Register("DateTimeString", typeof(string), typeof(DatePicker), new UIPropertyMetadata("", OnDateTimeStringChanged));

        public static readonly RoutedEvent DatePickerPreviewKeyDownEvent =
            EventManager.RegisterRoutedEvent("DatePickerPreviewKeyDown", RoutingStrategy.Bubble, typeof(KeyEventHandler), typeof(DatePicker));

        private DatePickerTextBox textBox;

        public DatePicker()
        {
            SelectedDateChanged += (s, e) => ShowDate();
            DateValidationError += OnDateValidationError;
        }

        public string DateTimeString
        {
            get { return (string)GetValue(DateTimeStringProperty); }
            set { SetValue(DateTimeStringProperty, value); }
        }

        public event KeyEventHandler DatePickerPreviewKeyDown
        {
            add { AddHandler(DatePickerPreviewKeyDownEvent, value); }
            remove { RemoveHandler(DatePickerPreviewKeyDownEvent, value); }
        }

        public override void OnApplyTemplate()
        {
            base.OnApplyTemplate();
            textBox = GetTemplateChild("PART_TextBox") as DatePickerTextBox;
            ShowDate();
        }

        protected override void OnPreviewKeyDown(KeyEventArgs e)
        {
            base.OnPreviewKeyDown(e);
            RaiseEvent(new KeyEventArgs(e.KeyboardDevice, e.InputSource, e.Timestamp, e.Key) { RoutedEvent = DatePickerPreviewKeyDownEvent });
        }

        private static void OnDateTimeStringChanged(DependencyObject d, DependencyPropertyChangedEventArgs e)
        {
            ((DatePicker)d).ShowDate();
        }

        private void ShowDate()
        {
            if (textBox != null && SelectedDate.HasValue && !string.IsNullOrEmpty(DateTimeString))
                textBox.Text = SelectedDate.Value.ToString(DateTimeString, CultureInfo.CurrentCulture);
        }

        /// <summary>Text the culture cannot read is read in the DateTimeString format.</summary>
        private void OnDateValidationError(object sender, DatePickerDateValidationErrorEventArgs e)
        {
            DateTime date;
            if (!string.IsNullOrEmpty(DateTimeString) &&
                DateTime.TryParseExact(e.Text, DateTimeString, CultureInfo.CurrentCulture, DateTimeStyles.None, out date))
            {
                SelectedDate = date;
                e.ThrowException = false;
            }
        }
    }
}
