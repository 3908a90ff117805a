/*
 * Runs an interactive browser round trip inside a WPF window and turns the place where the browser
 * ends up into a response message. Each Invoke shows the window, waits for WebView2 initialization
 * and navigates to the request. It then blocks on a nested dispatcher frame until either the user
 * closes the window or a navigation reaches a target URI, which is cancelled and captured. The
 * targeted overloads then copy the browser's cookies into the shared repository and close the
 * window, while request hooks send stored cookies again for each request's authority. The async
 * overloads run the same blocking sequence and return a task that has already completed.
 */
using BRANODEX.IdentityModel.Storage;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Cookie = System.Net.Cookie;
using KeyValuePairsCollection = System.Collections.Generic.IEnumerable<System.Collections.Generic.KeyValuePair<string, string>>;

namespace BRANODEX.IdentityModel
{
    public class WebViewMessageInvoker : IMessageInvoker
    {
        public WebViewMessageInvoker(WebViewWindow webViewWindow, ICookieRepository cookieRepository)
        {
            WebViewWindow = webViewWindow ?? throw new ArgumentNullException(nameof(webViewWindow));
            CookieRepository = cookieRepository ?? throw new ArgumentNullException(nameof(cookieRepository));
        }

        protected WebViewWindow WebViewWindow { get; }
        protected ICookieRepository CookieRepository { get; }

        /// <summary>
        /// Without a target, the result is the URI of the last navigation that started before the
        /// user closed the window; no cookies are saved on this path.
        /// </summary>
        public IResponseMessage Invoke(IRequestMessage request)
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }

            WebViewWindow.Show();
            EnsureWebViewInitialized();
            WebViewWindow.WebView.SendRequest(request);
            var uri = AwaitWindowClosing();

            return new WebViewResponseMessage(uri);
        }

        public IResponseMessage Invoke(IRequestMessage request, Uri targetUri)
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }
            if (targetUri == null)
            {
                throw new ArgumentNullException(nameof(targetUri));
            }

            WebViewWindow.Show();
            EnsureWebViewInitialized();
            WebViewWindow.WebView.SendRequest(request);
            var uri = AwaitNavigatingTo(targetUri);
            // Cookies are saved before Close because the window's Closing handler disposes the
            // WebView, and after that its cookie manager can no longer be read.
            StoreCookies(request.Uri.Authority);
            WebViewWindow.Close();

            return new WebViewResponseMessage(uri);
        }

        public Task<IResponseMessage> InvokeAsync(IRequestMessage request, System.Threading.CancellationToken cancellationToken = default)
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }

            WebViewWindow.Show();
            EnsureWebViewInitialized();
            WebViewWindow.WebView.SendRequest(request);
            var uri = AwaitWindowClosing();

            return Task.FromResult<IResponseMessage>(new WebViewResponseMessage(uri));
        }

        public Task<IResponseMessage> InvokeAsync(IRequestMessage request, Uri targetUri, System.Threading.CancellationToken cancellationToken = default)
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }
            if (targetUri == null)
            {
                throw new ArgumentNullException(nameof(targetUri));
            }

            WebViewWindow.Show();
            EnsureWebViewInitialized();
            WebViewWindow.WebView.SendRequest(request);
            var uri = AwaitNavigatingTo(targetUri);
            StoreCookies(request.Uri.Authority);
            WebViewWindow.Close();

            return Task.FromResult<IResponseMessage>(new WebViewResponseMessage(uri));
        }

        /// <summary>
        /// Blocks the caller until CoreWebView2 exists, for at most 30 seconds, then throws
        /// TimeoutException; if CoreWebView2 already exists it returns at once and adds no hooks.
        /// </summary>
        private void EnsureWebViewInitialized()
        {
            if (WebViewWindow.WebView.CoreWebView2 != null)
            {
                return;
            }

            var waitHandle = new System.Threading.EventWaitHandle(false, System.Threading.EventResetMode.ManualReset);

            var dispatcherFrame = new System.Windows.Threading.DispatcherFrame();
            var completed = false;

            WebViewWindow.WebView.CoreWebView2InitializationCompleted += (sender, eventArgs) =>
            {
                if (eventArgs.IsSuccess == false)
                {
                    // A failed initialization rethrows the reported exception from inside this
                    // event handler, not from the method itself.
                    throw eventArgs.InitializationException;
                }

                if (sender is Microsoft.Web.WebView2.Wpf.WebView2 webView)
                {
                    // The "*" filter over all contexts sends every request through
                    // WebView_WebResourceRequested, which is what lets stored cookies be added.
                    webView.CoreWebView2.AddWebResourceRequestedFilter("*", Microsoft.Web.WebView2.Core.CoreWebView2WebResourceContext.All);
                    webView.CoreWebView2.WebResourceRequested += WebView_WebResourceRequested;
                    webView.CoreWebView2.WebResourceResponseReceived += WebView_WebResourceResponseReceived;
                }

                waitHandle.Set();
            };

            // The wait runs on a worker thread so the UI thread can keep handling messages inside
            // PushFrame; setting Continue to false ends that frame once the handle is set or the
            // timeout passes.
            var thread = new System.Threading.Thread(() =>
            {
                completed = waitHandle.WaitOne(TimeSpan.FromSeconds(30));
                dispatcherFrame.Continue = false;
            });
            
            thread.Start();

            System.Windows.Threading.Dispatcher.PushFrame(dispatcherFrame);

            if (completed == false)
            {
                throw new TimeoutException();
            }
        }

        /// <summary>
        /// A request that already has a Cookie header is left unchanged. Otherwise the cookies
        /// stored for the request URI's authority, such as "example.com:8443" on a non-default
        /// port, go into a CookieContainer and are written out as one Cookie header.
        /// </summary>
        private void WebView_WebResourceRequested(object sender, Microsoft.Web.WebView2.Core.CoreWebView2WebResourceRequestedEventArgs eventArgs)
        {
            if (eventArgs.Request.Headers.Contains("Cookie"))
            {
                return;
            }

            // Get stored cookies.
            var uri = new Uri(eventArgs.Request.Uri);
            var cookies = CookieRepository.Get(uri.Authority).ToArray();

            if (cookies.Length > 0)
            {
                var cookieContainer = new System.Net.CookieContainer();
                foreach (var cookie in cookies)
                {
                    // Create .Net cookie.
                    var systemCookie = cookie.ToSystemNetCookie();
                    cookieContainer.Add(systemCookie);
                }

                // Get cookie header.
                var cookieheader = cookieContainer.GetCookieHeader(uri.GetBaseUri());
                eventArgs.Request.Headers.SetHeader("Cookie", cookieheader);
            }

            // Debug.
            var headers = eventArgs.Request.Headers.Where(header => header.Key.Equals("cookie", StringComparison.InvariantCultureIgnoreCase));
            foreach (var header in headers)
            {
            }
        }

        private void WebView_WebResourceResponseReceived(object sender, Microsoft.Web.WebView2.Core.CoreWebView2WebResourceResponseReceivedEventArgs eventArgs)
        {
            // Debug.
            var headers = eventArgs.Response.Headers.Where(header => header.Key.Equals("set-cookie", StringComparison.InvariantCultureIgnoreCase));
            foreach (var header in headers)
            {
            }
        }

        private event EventHandler CookiesStored;
        /// <summary>
        /// Runs the cookie copy on the window's dispatcher and keeps handling messages until
        /// StoreCookiesAsync raises CookiesStored, or throws TimeoutException after 5 seconds.
        /// </summary>
        private void StoreCookies(string authority)
        {
            var waitHandle = new System.Threading.EventWaitHandle(false, System.Threading.EventResetMode.ManualReset);

            var dispatcherFrame = new System.Windows.Threading.DispatcherFrame();
            var completed = false;

            CookiesStored += (sender, eventArgs) =>
            {
                waitHandle.Set();
            };

            // Dispatcher.Invoke with an async delegate returns as soon as the delegate first
            // awaits, so completion is signalled through CookiesStored and not through this call.
            WebViewWindow.Dispatcher.Invoke(async () => await StoreCookiesAsync(authority));

            var thread = new System.Threading.Thread(() =>
            {
                completed = waitHandle.WaitOne(TimeSpan.FromSeconds(5));
                dispatcherFrame.Continue = false;
            });
            
            thread.Start();

            System.Windows.Threading.Dispatcher.PushFrame(dispatcherFrame);

            if (completed == false)
            {
                throw new TimeoutException();
            }
        }

        /// <summary>
        /// Each navigation that starts overwrites responseUri, so the result is the latest URI
        /// started before closing, or null if none started; after 15 minutes the wait stops and
        /// TimeoutException is thrown.
        /// </summary>
        private Uri AwaitWindowClosing()
        {
            var waitHandle = new System.Threading.EventWaitHandle(false, System.Threading.EventResetMode.ManualReset);

            var dispatcherFrame = new System.Windows.Threading.DispatcherFrame();
            var completed = false;
            Uri responseUri = null;

            WebViewWindow.WebView.NavigationStarting += (sender, eventArgs) =>
            {
                responseUri = new Uri(eventArgs.Uri);
            };

            WebViewWindow.Closing += (sender, eventArgs) =>
            {
                waitHandle.Set();
            };

            var thread = new System.Threading.Thread(() =>
            {
                completed = waitHandle.WaitOne(TimeSpan.FromMinutes(15));
                dispatcherFrame.Continue = false;
            });

            thread.Start();

            System.Windows.Threading.Dispatcher.PushFrame(dispatcherFrame);

            if (completed == false)
            {
                throw new TimeoutException();
            }

            return responseUri;
        }

        private Uri AwaitNavigatingTo(Uri targetUri)
        {
            var waitHandle = new System.Threading.EventWaitHandle(false, System.Threading.EventResetMode.ManualReset);

            if (targetUri == null)
            {
                throw new ArgumentNullException(nameof(targetUri));
            }

            var dispatcherFrame = new System.Windows.Threading.DispatcherFrame();
            var completed = false;
            Uri responseUri = null;

            WebViewWindow.WebView.NavigationStarting += (sender, eventArgs) =>
            {
                if (eventArgs.Uri.StartsWith(targetUri.AbsoluteUri))
                {
                    responseUri = new Uri(eventArgs.Uri);
                    eventArgs.Cancel = true;
                    waitHandle.Set();
                }
            };

            // Closing the window also ends the wait but leaves responseUri null, which becomes
            // OperationCanceledException below.
            WebViewWindow.Closing += (sender, eventArgs) =>
            {
                waitHandle.Set();
            };

            var thread = new System.Threading.Thread(() =>
            {
                completed = waitHandle.WaitOne(TimeSpan.FromMinutes(15));
                dispatcherFrame.Continue = false;
            });

            thread.Start();

            System.Windows.Threading.Dispatcher.PushFrame(dispatcherFrame);

            if (completed == false)
            {
                throw new TimeoutException();
            }

            if (responseUri == null)
            {
                throw new OperationCanceledException();
            }

            return responseUri;
        }

        /// <summary>
        /// Calls Remove for the authority, then adds each cookie returned by the cookie manager
        /// after converting it through ToCookie, and finally raises CookiesStored to end the wait
        /// in StoreCookies.
        /// </summary>
        private async Task StoreCookiesAsync(string authority)
        {
            if (authority == null)
            {
                throw new ArgumentNullException(nameof(authority));
            }

            CookieRepository.Remove(authority);

            await WebViewWindow.Dispatcher.Invoke(async () =>
            {

                // NOTE: It turns out that (for WebView2) storing all cookies is the only way
                // to ensure cookies related to external authorities are maintained.
                var cookies = await WebViewWindow.WebView.CoreWebView2.CookieManager.GetCookiesAsync(default);
                foreach (var wvCookie in cookies)
                {
                    // Convert cookie.
                    var cookie = wvCookie.ToCookie();

                    CookieRepository.AddOrUpdate(cookie);
                }
            });

            // If any step above throws, this event is not raised and StoreCookies times out after
            // 5 seconds.
            CookiesStored?.Invoke(this, EventArgs.Empty);
        }
    }
}
