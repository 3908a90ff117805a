/*
 * WPF window that hosts the WebView2 control and keeps its browser data in the given profile
 * folder. The constructor starts WebView2 setup without waiting for it to finish, so callers must
 * wait for CoreWebView2 themselves, and closing the window disposes the control.
 */
using System;
using System.Threading.Tasks;
using System.Windows;
using System.Windows.Controls;
using Microsoft.Web.WebView2.Core;

namespace BRANODEX.IdentityModel
{
    /// <summary>
    /// Interaction logic for WebViewWindow.xaml
    /// </summary>
    public partial class WebViewWindow : Window
    {
        public WebViewWindow(string profilePath)
        {
            if (string.IsNullOrEmpty(profilePath))
            {
                throw new ArgumentNullException(nameof(profilePath));
            }
            ProfilePath = profilePath;

            InitializeComponent();

            // Dispatcher.Invoke returns once the async setup first awaits, so CoreWebView2 may
            // still be null when the constructor finishes.
            this.Dispatcher.Invoke(async () => await InitializeWebViewAsync());

            this.Closing += (sender, eventArgs) =>
            {
                this.WebView.Dispose();
            };
        }

        protected string ProfilePath { get; }

        private async Task<CoreWebView2Environment> GetEnvironmentAsync()
        {
            // A null first argument leaves the browser executable location to WebView2's default,
            // and the profile path is used as the user data folder.
            return await CoreWebView2Environment.CreateAsync(null, this.ProfilePath);
        }

        private async Task InitializeWebViewAsync()
        {
            var environment = await this.GetEnvironmentAsync();
            await this.WebView.EnsureCoreWebView2Async(environment);
        }
    }
}
