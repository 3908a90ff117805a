/*
 * Builds one WebViewMessageInvoker per configuration, each with a new WebViewWindow that uses the
 * factory's profile folder and cookie repository. The window is built through the given
 * dispatcher, so the caller can be on another thread while the WPF window still belongs to the
 * dispatcher's thread.
 */
using System;

namespace BRANODEX.IdentityModel
{
    public class WebViewMessageInvokerFactory : IMessageInvokerFactory
    {
        public WebViewMessageInvokerFactory(System.Windows.Threading.Dispatcher dispatcher, string profilePath, Storage.ICookieRepository cookieRepository)
        {
            Dispatcher = dispatcher ?? throw new ArgumentNullException(nameof(dispatcher));

            // An empty path is rejected too, also with ArgumentNullException.
            if (string.IsNullOrEmpty(profilePath))
            {
                throw new ArgumentNullException(nameof(profilePath));
            }
            ProfilePath = profilePath;

            CookieRepository = cookieRepository ?? throw new ArgumentNullException(nameof(cookieRepository));
        }
      
        protected System.Windows.Threading.Dispatcher Dispatcher { get; }
        protected string ProfilePath { get; }
        public Storage.ICookieRepository CookieRepository { get; }

        public IMessageInvoker Create(IIdentityModelConfiguration configuration)
        {
            if (configuration == null)
            {
                throw new ArgumentNullException(nameof(configuration));
            }

            // Dispatcher.Invoke blocks until the window has been built on the dispatcher's thread,
            // then returns it.
            var webViewWindow = this.Dispatcher.Invoke(() => this.CreateWindow(configuration));
            return new WebViewMessageInvoker(webViewWindow, CookieRepository);
        }

        private WebViewWindow CreateWindow(IIdentityModelConfiguration configuration)
        {
            if (configuration == null)
            {
                throw new ArgumentNullException(nameof(configuration));
            }
            
            // The window title is taken from the configuration's Name.
            return new WebViewWindow(ProfilePath)
            {
                Title = configuration.Name
            };
        }
    }
}
