/*
 * Base for modules that open web pages, with two ways to open a URL and a helper that maps the
 * configured environment to a host suffix. Navigate uses a WPF WebBrowser control to open a new
 * window, optionally posting form data. NavigateUrl hands the URL to the shell so the default
 * browser opens it.
 */
using BRANODEX.Configuration;
using BRANODEX.Domain;
using BRANODEX.Security;
using System;
using System.Diagnostics;
using System.Text;
using System.Windows.Controls;

namespace BRANODEX.Services
{
    public abstract class WebModuleCommand : ModuleCommand
    {
        public WebModuleCommand(ModuleApp moduleApp, AutorisatieObjectID? requiredAutorisatieObjectID, Personeelslid gebruiker, Action<string> userMessageFunction)
            : base(moduleApp, requiredAutorisatieObjectID, gebruiker, userMessageFunction)
        {
        }

        protected void Navigate(string url)
        {
            using (WebBrowser ie = new WebBrowser())
            {
                // The "_blank" target asks for a new window; the control itself is disposed
                // straight after the call.
                ie.Navigate(url, "_blank", null, null);
            }
        }

        protected void Navigate(string url, string postData)
        {
            using (WebBrowser ie = new WebBrowser())
            {
                // Post data is sent as UTF-8 bytes with a form-urlencoded header, so callers must
                // escape field values themselves.
                ie.Navigate(url, "_blank", Encoding.UTF8.GetBytes(postData), "Content-Type: application/x-www-form-urlencoded");
            }
        }

        protected void NavigateUrl(string url)
        {
            // Disposing the Process object only releases its handle; the browser it started keeps
            // running.
            using (Process process = new Process())
            {
                ProcessStartInfo procStartInfo = new ProcessStartInfo(url)
                {
                    WindowStyle = ProcessWindowStyle.Normal,
                    CreateNoWindow = false,
                    UseShellExecute = true
                };

                process.StartInfo = procStartInfo;
                process.Start();
            }
        }

        protected string GetPmOnlineUrlExtension()
        {
            string pmOnlineUrlExtension = string.Empty;
            // Matching ignores case: "test" gives "-tst", "ACCEPTANCE" gives "-acc", and
            // Production, the value passed for a missing setting, or any other value gives an
            // empty suffix.
            string pmOnlineEnvironment = ConfigService.Current.ServerSettings.ValueOf<string>("BRANODEX.Online.Environment", "Production");

            if (String.Equals("Test", pmOnlineEnvironment, StringComparison.InvariantCultureIgnoreCase))
            {
                pmOnlineUrlExtension = "-tst";
            }
            else if (String.Equals("Acceptance", pmOnlineEnvironment, StringComparison.InvariantCultureIgnoreCase))
            {
                pmOnlineUrlExtension = "-acc";
            }

            return pmOnlineUrlExtension;
        }
    }
}
