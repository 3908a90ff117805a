/*
 * Creates the WebView2 environment from a browser profile folder named Browser under the
 * configured user path, blocking until the asynchronous creation has finished.
 */
using Microsoft.Web.WebView2.Core;
using BRANODEX.Configuration;

namespace BRANODEX.SBRManager.Services
{
    public static class WebView2Functions
    {
        public static string GetProfilePath()
        {
            return System.IO.Path.Combine(ConfigService.Current.UserPath, "Browser");
        }
        public static CoreWebView2Environment GetWebViewEnvironment()
        {
            return CoreWebView2Environment.CreateAsync(null, WebView2Functions.GetProfilePath(), null).GetAwaiter().GetResult();
        }
    }
}
