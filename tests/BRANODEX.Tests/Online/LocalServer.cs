using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading.Tasks;

namespace BRANODEX.Tests.Online
{
    /// <summary>
    /// The online servers can't be had: a local HttpListener answers each "METHOD /path?query" with
    /// the status and body the test gives it (404 for anything else) and keeps what it received.
    /// </summary>
    public sealed class LocalServer : IDisposable
    {
        private readonly HttpListener _listener = new HttpListener();
        private readonly Dictionary<string, (int Status, string Body)> _answers = new Dictionary<string, (int, string)>();
        public readonly ConcurrentQueue<(string Request, string Authorization, string Body, string ApiKey)> Received = new ConcurrentQueue<(string, string, string, string)>();
        public readonly Uri Uri;

        public LocalServer()
        {
            var probe = new TcpListener(IPAddress.Loopback, 0);
            probe.Start();
            var port = ((IPEndPoint)probe.LocalEndpoint).Port;
            probe.Stop();
            Uri = new Uri($"http://127.0.0.1:{port}/");
            _listener.Prefixes.Add(Uri.ToString());
            _listener.Start();
            Task.Run(Serve);
        }

        public LocalServer Answer(string request, int status, string body)
        {
            _answers[request] = (status, body);
            return this;
        }

        private async Task Serve()
        {
            while (_listener.IsListening)
            {
                HttpListenerContext context;
                try { context = await _listener.GetContextAsync(); } catch { return; }
                var request = context.Request.HttpMethod + " " + Uri.UnescapeDataString(context.Request.Url.PathAndQuery);
                Received.Enqueue((request, context.Request.Headers["Authorization"], new StreamReader(context.Request.InputStream).ReadToEnd(), context.Request.Headers["apikey"]));
                var answer = _answers.TryGetValue(request, out var found) ? found : (Status: 404, Body: "");
                var body = Encoding.UTF8.GetBytes(answer.Body);
                context.Response.StatusCode = answer.Status;
                context.Response.ContentType = answer.Body.StartsWith("<") ? "text/xml" : "application/json";
                context.Response.OutputStream.Write(body, 0, body.Length);
                context.Response.Close();
            }
        }

        public void Dispose() => _listener.Close();
    }
}
