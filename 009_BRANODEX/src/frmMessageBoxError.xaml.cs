/*
 * A WPF error dialog that shows a message, with an error report kept hidden until the user asks
 * for it. If sendReport is set before the window loads, the user can view the report inline or
 * mail the message and report together. The window can be dragged by its header.
 */
using System;
using System.Windows.Input;
using System.Windows;
using System.Windows.Controls;

namespace BRANODEX
{
    public partial class frmMessageBoxError
    {
        private readonly string _message;
        private readonly string _errorReport;

        /// <summary>
        /// Must be set before Window_Loaded runs; otherwise the view and send buttons keep their
        /// state from the XAML.
        /// </summary>
        public bool sendReport;

        /*  Enkel Melding */
        public frmMessageBoxError(string message, string errorReport)
        {
            this.InitializeComponent();

            this._message = message;
            this._errorReport = errorReport;

            this.txtMelding.Text = message;
            this.DialogHeader.MouseLeftButtonDown += this.DialogHeader_MouseLeftButtonDown;
        }

        private void Window_Loaded(object sender, RoutedEventArgs eventArgs)
        {
            if (this.sendReport)
            {
                btnWatchErrorReport.IsEnabled = true;
                btnSendErrorReport.IsEnabled = true;
            }
        }

        private void DialogHeader_MouseLeftButtonDown(object sender, MouseButtonEventArgs eventArgs)
        {
            this.DragMove();
        }

        private void ViewErrorReportButton_Click(object sender, RoutedEventArgs eventArgs)
        {
            // Appends a line of 65 '=' characters and then the report. The button is disabled
            // afterwards, so the report is added only once.
            this.txtMelding.Text += Environment.NewLine + Environment.NewLine
                                                 + "".PadLeft(65, '=') + Environment.NewLine
                                                 + this._errorReport;
            this.btnWatchErrorReport.IsEnabled = false;
        }

        private void SendErrorReportButton_Click(object sender, RoutedEventArgs eventArgs)
        {
            using (Organizer o = new Organizer())
            {
                // Sends one high-priority mail containing the message and the report. Disabling
                // the button afterwards limits this to one send per dialog.
                o.SendEMail("FoutRapport@support.example", "Foutrapport",
                    this._message + Environment.NewLine + Environment.NewLine +
                    this._errorReport, MailPriority.High);
            }
            this.btnSendErrorReport.IsEnabled = false;
        }

        private void CloseButton_Click(object sender, RoutedEventArgs eventArgs)
        {
            this.Close();
        }
    }
}
