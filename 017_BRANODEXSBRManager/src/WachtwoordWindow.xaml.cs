/*
 * Password-change dialog. PasswordBox.Password is not a bindable dependency property, so the three
 * boxes are kept in step with the view model by hand. View model changes are pushed into the
 * boxes, and box changes are copied into the text elements HuidigWachtwoord, NieuwWachtwoord and
 * BevestigWachtwoord. Key presses refresh the caps-lock flag. The view model's save and cancel
 * events end the dialog with true or false.
 */
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using BRANODEX.SBRManager.ViewModels;
using BRANODEX.SBR.Manager.Domain.Services;
using BRANODEX.SBR.Manager.Domain;
using System.ComponentModel;

namespace BRANODEX.SBRManager
{
    /// <summary>
    /// Interaction logic for WachtwoordWindow.xaml
    /// </summary>
    public partial class WachtwoordWindow : Window
    {
        /// <summary>
        /// Created by the field initializer, before the constructor body, so it exists when
        /// DataContext and the event handlers are wired.
        /// </summary>
        private WachtwoordWindowViewModel vm = new WachtwoordWindowViewModel();

        public WachtwoordWindow()
        {
            InitializeComponent();
            this.DataContext = vm;
            this.KeyDown += new KeyEventHandler(WachtwoordWindow_KeyDown);

            vm.PropertyChanged += new PropertyChangedEventHandler(vm_PropertyChanged);
            vm.OpslaanEvent += new WachtwoordWindowViewModel.OpslaanEventHandler(vm_OpslaanEvent);
            vm.AnnuleerEvent += new WachtwoordWindowViewModel.AnnuleerEventHandler(vm_AnnuleerEvent);

            //Als de gebruiker pas aangemaakt is.
            if (CommonService.Current.AangemeldeGebruiker != null && CommonService.Current.AangemeldeGebruiker.Wachtwoord.ToLower() == "welkom")
            {
                //Password wordt gepakt, anders is het voor gebruiker veel lastiger om ww te kopieren naar ander veld.
                huidigWW.Password = CommonService.Current.AangemeldeGebruiker.Wachtwoord;
            }
        }

        /// <summary>
        /// Any key press sets the caps-lock flag to the actual caps-lock key state.
        /// </summary>
        void WachtwoordWindow_KeyDown(object sender, KeyEventArgs e)
        {
            vm.IsCapsLockOn = Keyboard.IsKeyToggled(Key.CapsLock);
        }

        void vm_AnnuleerEvent(object sender, WachtwoordWindowViewModel.AnnuleerEventArgs e)
        {
            this.DialogResult = false;
            // Cancel hides the window while save closes it; both set DialogResult, which is the
            // value ShowDialog returns.
            this.Hide();
        }

        void vm_OpslaanEvent(object sender, WachtwoordWindowViewModel.OpslaanEventArgs e)
        {
            this.DialogResult = true;
            this.Close();
        }

        void vm_PropertyChanged(object sender, PropertyChangedEventArgs e)
        {
            // Each password property from the view model is written into its PasswordBox. That
            // raises PasswordChanged, whose handler copies the value on to the matching text
            // element.
            if (e.PropertyName == "HuidigWW")
                huidigWW.Password = vm.HuidigWW;

            if (e.PropertyName == "NieuwWW")
                nieuwWW.Password = vm.NieuwWW;

            if (e.PropertyName == "BevestigWW")
                bevestigWW.Password = vm.BevestigWW;
        }

        private void huidigWW_PasswordChanged(object sender, RoutedEventArgs e)
        {
            // The handler is detached during the write, so a PropertyChanged raised by updating
            // the text element is not routed back into the PasswordBox. It is reattached right
            // after.
            vm.PropertyChanged -= new PropertyChangedEventHandler(vm_PropertyChanged);
            HuidigWachtwoord.Text = huidigWW.Password;
            vm.PropertyChanged += new PropertyChangedEventHandler(vm_PropertyChanged);
        }

        private void nieuwWW_PasswordChanged(object sender, RoutedEventArgs e)
        {
            // Same detach, write and reattach steps as for the current password.
            vm.PropertyChanged -= new PropertyChangedEventHandler(vm_PropertyChanged);
            NieuwWachtwoord.Text = nieuwWW.Password;
            vm.PropertyChanged += new PropertyChangedEventHandler(vm_PropertyChanged);
        }

        private void bevestigWW_PasswordChanged(object sender, RoutedEventArgs e)
        {
            // Same detach, write and reattach steps for the confirmation field.
            vm.PropertyChanged -= new PropertyChangedEventHandler(vm_PropertyChanged);
            BevestigWachtwoord.Text = bevestigWW.Password;
            vm.PropertyChanged += new PropertyChangedEventHandler(vm_PropertyChanged);
        }

        private void Window_MouseDown(object sender, MouseButtonEventArgs e)
        {
            // A mouse down anywhere that does not handle the mouse itself lets the user drag the
            // window.
            this.DragMove();
        }
    }
}
