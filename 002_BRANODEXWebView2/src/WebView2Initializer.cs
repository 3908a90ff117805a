/*
 * Creates a WebView2 environment synchronously, storing its user data in a Browser subfolder of
 * the configured user path.
 */
using Microsoft.Web.WebView2.Core;
using System.IO;
using BRANODEX.Configuration;

namespace BRANODEX.WebView2 {
    public class WebView2Initializer {
        public static string GetProfilePath() {
            return Path.Combine(ConfigService.Current.UserPath, "Browser");
        }

        public static CoreWebView2Environment GetWebViewEnvironment() {
            // Null runtime folder and options mean the installed runtime with default settings;
            // GetResult blocks until creation finishes.
            return CoreWebView2Environment.CreateAsync(null, GetProfilePath(), null)
                .GetAwaiter()
                .GetResult();
        }
    }
}
