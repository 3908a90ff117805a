using System;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading.Tasks;

namespace BRANODEX.Tests.Connect
{
    /// <summary>
    /// The bookkeeping services can't be had: a local HttpListener answers every request with what the test's
    /// function makes of its SOAP action (or path) and body: a status and a body (a SOAP envelope around
    /// the body when it is an operation's element).
    /// </summary>
    public sealed class LocalService : IDisposable
    {
        private readonly HttpListener _listener = new HttpListener();
        private readonly Func<string, string, (int Status, string Body)> _answer;
        public readonly Uri Uri;

        public LocalService(Func<string, string, (int Status, string Body)> answer)
        {
            _answer = answer;
            var probe = new TcpListener(IPAddress.Loopback, 0);
            probe.Start();
            var port = ((IPEndPoint)probe.LocalEndpoint).Port;
            probe.Stop();
            Uri = new Uri($"http://127.0.0.1:{port}/");
            _listener.Prefixes.Add(Uri.ToString());
            _listener.Start();
            Task.Run(Serve);
        }

        public static string Envelope(string body) =>
            "<s:Envelope xmlns:s=\"http://schemas.xmlsoap.org/soap/envelope/\"><s:Body>" + body + "</s:Body></s:Envelope>";

        private async Task Serve()
        {
            while (_listener.IsListening)
            {
                HttpListenerContext context;
                try { context = await _listener.GetContextAsync(); } catch { return; }
                var action = context.Request.Headers["SOAPAction"]?.Trim('"') ?? context.Request.HttpMethod + " " + Uri.UnescapeDataString(context.Request.Url.PathAndQuery);
                var (status, body) = _answer(action, new StreamReader(context.Request.InputStream).ReadToEnd());
                var bytes = Encoding.UTF8.GetBytes(body);
                context.Response.StatusCode = status;
                context.Response.ContentType = body.StartsWith("<s:") ? "text/xml; charset=utf-8" : body.StartsWith("<") ? "application/xml" : "application/json";
                context.Response.OutputStream.Write(bytes, 0, bytes.Length);
                context.Response.Close();
            }
        }

        public void Dispose() => _listener.Close();
    }
}
