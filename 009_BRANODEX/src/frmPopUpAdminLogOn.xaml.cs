/*
 * A password prompt that checks the "Admin" account's password through AuthenticationService. It
 * does not log an employee in or run the other validations. On success bOntgrendeld is set. The
 * window closes after every login attempt, and cancelling sets bIsCancelled.
 */
using System;
using System.Windows;
using Microsoft.Win32;
using Windows = System.Windows;
using BRANODEX.Services;



namespace BRANODEX
{
    public partial class frmPopUpAdminLogOn
    {
        public frmPopUpAdminLogOn()
        {
            InitializeComponent();
            txtPwd.Focus();
            txtPwd.SelectAll();
        }

        /// <summary>
        /// Used to show authentication errors, with this window as owner.
        /// </summary>
        private readonly Miscelaneous PMmisc = new Miscelaneous();
        public bool bIsCancelled;
        public bool bOntgrendeld;
        public Windows.Point cursorPoint;

        private void btnLogin_Click(object sender, RoutedEventArgs e)
        {
            try
            {
                // These settings apply to the shared AuthenticationService.Current instance, so
                // they stay in effect for any code that uses it afterwards.
                AuthenticationService.Current.ThrowExceptions            = false;
                AuthenticationService.Current.AllowDayKey                = true;
                AuthenticationService.Current.AllowBlankPassword         = true;
                AuthenticationService.Current.LogEmployeeIn              = false;
                AuthenticationService.Current.ValidateLoggedInOtherDevice= false;
                AuthenticationService.Current.ValidateEmployeeEnabled    = false;
                AuthenticationService.Current.ValidateLicenseUsage       = false;
                AuthenticationService.Current.UpdateCredentials          = false;

                // With ThrowExceptions set to false, a failed check is reported through the false
                // result and ErrorMessage.
                if (!AuthenticationService.Current.Authenticate("Admin",txtPwd.Password))
                {
                    PMmisc.msgBoxError(AuthenticationService.Current.ErrorMessage, this);
                }
                else
                {
                    bOntgrendeld = true;
                }
            }
            catch (Exception ex)
            {
                PMmisc.msgBoxError("Fout bij het ophalen van het wachtwoord." + System.Environment.NewLine + System.Environment.NewLine +  ".NET foutmelding: " + ex.Message, ex.Message, this);
            }
            // Runs after success, failure and exceptions alike, so the caller tells the outcome
            // apart by bOntgrendeld.
            this.Close();
        }

        private void cmdCancel_Click(object sender, RoutedEventArgs e)
        {
            // Marks the prompt as cancelled so the caller can tell it apart from a failed login.
            bIsCancelled = true;
        }
    }
}
