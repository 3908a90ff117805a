/*
 * A WPF message dialog with three buttons: btnJa, btnNee and btnAnnuleren. Window_Loaded relabels
 * and disables them according to the ShowButton value, and shows either a plain text or a
 * FlowDocument message. The caller sets Titel and the bShow flags before the window loads, then
 * reads DialogBoxResult and the two answer flags after it closes. Each button records its result
 * and then closes the window.
 */
using System;
using System.Threading;
using System.Windows.Input;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Documents;


namespace BRANODEX
{
    public partial class frmMessageBoxInfo
    {
        private readonly ShowButton _button;
        private readonly string _message;
        private readonly FlowDocument _rtfMessage;
        /// <summary>
        /// Shown in the dialog header when the window loads.
        /// </summary>
        public string Titel = "Informatie!";
        public string SubTitel = "";

        /*  Enkel Melding */
        protected frmMessageBoxInfo(ShowButton button)
        {
            this.InitializeComponent();
            chkDoNotAsk.Visibility =Visibility.Hidden;
            chkSameAnswer.Visibility = Visibility.Hidden;

            this._button = button;
            this.DialoogHeader.MouseLeftButtonDown += this.DialogHeader_MouseLeftButtonDown;
        }

        public frmMessageBoxInfo(string message, ShowButton button) : this(button)
        {
            this._message = message;
        }

        public frmMessageBoxInfo(FlowDocument message, ShowButton button) : this(button)
        {
            this._rtfMessage = message;
        }

        public enum ShowButton
        {
            Yes,
            No,
            Cancel,
            YesNo,
            YesCancel,
            NoCancel,
            YesNoCancel,
            OK,
            OKCancel
        }

        public enum ButtonPressed
        {
            Yes,
            No,
            Cancel
        }

        private void Window_Loaded(object sender, RoutedEventArgs eventArgs)
        {

            // Buttons that are not used get "..." as their label and are disabled. YesNoCancel has
            // no case here, so all three buttons keep their XAML content. OK and OKCancel relabel
            // btnJa as "OK".
            switch (this._button)
            {
                case ShowButton.Yes:
                    this.btnNee.Content     = "...";
                    this.btnNee.IsEnabled   = false;
                    this.btnAnnuleren.Content   = "...";
                    this.btnAnnuleren.IsEnabled = false;
                    break;
                case ShowButton.OK:
                    this.btnJa.Content          = "OK";
                    this.btnNee.Content         = "...";
                    this.btnNee.IsEnabled       = false;
                    this.btnAnnuleren.Content   = "...";
                    this.btnAnnuleren.IsEnabled = false;
                    break;
                case ShowButton.No:
                    this.btnJa.Content          = "...";
                    this.btnJa.IsEnabled        = false;
                    this.btnAnnuleren.Content   = "...";
                    this.btnAnnuleren.IsEnabled = false;
                    break;
                case ShowButton.Cancel:
                    this.btnJa.Content      = "...";
                    this.btnJa.IsEnabled    = false;
                    this.btnNee.Content     = "...";
                    this.btnNee.IsEnabled   = false;
                    break;
                case ShowButton.YesCancel:
                    this.btnNee.Content     = "...";
                    this.btnNee.IsEnabled   = false;
                    break;
                case ShowButton.OKCancel:
                    this.btnJa.Content          = "OK";
                    this.btnNee.Content         = "...";
                    this.btnNee.IsEnabled       = false;
                    this.btnAnnuleren.Content   = "Annuleren";
                    break;
                case ShowButton.NoCancel:
                    this.btnJa.Content          = "...";
                    this.btnJa.IsEnabled        = false;
                    break;
                case ShowButton.YesNo:
                    this.btnAnnuleren.Content   = "...";
                    this.btnAnnuleren.IsEnabled = false;
                    break;
            }
            // The flags are read once and then cleared, so a later load does not show the
            // checkboxes unless the caller sets the flags again.
            if (bShowDoNotAskAnymore)
            { 
                this.chkDoNotAsk.Visibility = Visibility.Visible; 
            }
            if (bShowSameAnswerForAll)
            {
                this.chkSameAnswer.Visibility = Visibility.Visible;
            }
            bShowDoNotAskAnymore = false;
            bShowSameAnswerForAll = false;
            this.Title = this.Title;
            this.DialoogHeader.Title = this.Titel;

            this.txtMelding.Visibility    = Visibility.Visible;
            this.txtMeldingRTF.Visibility = Visibility.Hidden;
            // A text message of at most one non-blank character counts as empty, so the
            // FlowDocument is shown instead. With the string constructor there is no document, so
            // the text is shown as given.
            if (this._rtfMessage != null && (this._message ?? "").Trim().Length <= 1)
            {
                this.txtMelding.Visibility = Visibility.Hidden;
                this.txtMeldingRTF.Visibility = Visibility.Visible;
                this.txtMeldingRTF.Document = this._rtfMessage;
#pragma warning disable CA1416 // Deze aanroep voor 'System.Windows.Threading.DispatcherObject.BeginInvoke(Delegate, params object[])' is niet compatibel met platform: 'windows'
                // The scroll is queued on the dispatcher, so it runs after the current work, once
                // the document has been assigned.
                this.txtMeldingRTF.Dispatcher.BeginInvoke(new Action(this.txtMeldingRTF.ScrollToEnd));
#pragma warning restore CA1416 // Valideer platformcompatibiliteit
            }
            else
            {
                this.txtMelding.Text = this._message;
            }

            try
            {
                // Invoking an empty delegate at Background priority waits until the queued work of
                // higher priority, such as layout and rendering, has been processed. Any error
                // from this is ignored.
                Application.Current.Dispatcher.Invoke(System.Windows.Threading.DispatcherPriority.Background, new ThreadStart(delegate { }));
            }
            catch { }
        }

        private void DialogHeader_MouseLeftButtonDown(object sender, MouseButtonEventArgs eventArgs)
        {
            this.DragMove();
        }

        /// <summary>
        /// Set by the caller to show the "do not ask again" checkbox.
        /// </summary>
        public bool bShowDoNotAskAnymore;
        public bool bShowSameAnswerForAll;
        /// <summary>
        /// Set to true by Yes or No when the matching checkbox is checked. It is never set back to
        /// true after a Cancel.
        /// </summary>
        public bool bDoNotAskAnymore;
        public bool bSameAnswerForAll;

        private void YesButton_Click(object sender, RoutedEventArgs eventArgs)
        {
            // A checkbox whose value is null counts as unchecked.
            if (this.chkDoNotAsk.IsChecked.GetValueOrDefault())
            {
                bDoNotAskAnymore = true;
            }
            if (this.chkSameAnswer.IsChecked.GetValueOrDefault())
            {
                bSameAnswerForAll = true;
            }
            this.DialogBoxResult = ButtonPressed.Yes;
            this.Close();
        }

        private void NoButton_Click(object sender, RoutedEventArgs eventArgs)
        {
            if (this.chkDoNotAsk.IsChecked.GetValueOrDefault())
            {
                bDoNotAskAnymore = true;
            }
            if (this.chkSameAnswer.IsChecked.GetValueOrDefault())
            {
                bSameAnswerForAll = true;
            }
            this.DialogBoxResult = ButtonPressed.No;
            this.Close();
        }

        /// <summary>
        /// Defaults to Yes, the first enum value, if the window closes without any of the three
        /// buttons being clicked.
        /// </summary>
        public ButtonPressed DialogBoxResult;

        private void CancelButton_Click(object sender, RoutedEventArgs eventArgs)
        {
            // Cancel clears both answer flags, whatever the checkboxes show.
            bDoNotAskAnymore = false;
            bSameAnswerForAll = false;
            this.DialogBoxResult = ButtonPressed.Cancel;
            this.Close();
        }

    }
}
