using System;
using System.CodeDom.Compiler;
using System.Collections.Concurrent;
using System.Data;
using System.Diagnostics;
using System.IO;
using System.IO.Compression;
using System.Linq;
using System.Net;
using System.Text;
using BRANODEX.Tests.BaseLayer;
using Xunit;

namespace BRANODEX.Tests.Installer
{
    /// <summary>
    /// Runs PM-UpdateManager.exe for real: `xvfb-run -a mono` with MONO_IOMAP=all, its own machine registry
    /// (MONO_REGISTRY_PATH) and a trust store (XDG_CONFIG_HOME) that trusts the certificate of the local server.
    /// The environment "development" points the program at https://localhost:5001/downloads/, where an HttpListener
    /// serves the lists and files made here; xdotool answers the program's "Otap environment" question with OK,
    /// each second until the question is gone (a key that comes before the dialog takes keys is lost).
    /// </summary>
    [Collection("ConfigService")]
    public class UpdateManagerTests
    {
        [Fact]
        public void UpdateManagerInstallsNewerRequiredFilesAndStartsTheInstaller()
        {
            using (var sandbox = new ConfigSandbox())
            {
                sandbox.Server(("BRANODEX.DownloadsService.Environment", "development"));
                string prog = Directory.CreateDirectory(Path.Combine(sandbox.Root, "prog")).FullName;
                foreach (string file in Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory).Where(f => f.EndsWith(".dll") || Path.GetFileName(f).StartsWith("PM-UpdateManager.exe")))
                    File.Copy(file, Path.Combine(prog, Path.GetFileName(file)));
                File.WriteAllText(Path.Combine(prog, "PMVirusWarning.xml"), "<DocumentElement><Table><HideJN>Ja</HideJN></Table></DocumentElement>");
                string registry = Path.Combine(sandbox.Root, "registry", "LocalMachine", "software", "welralor");
                Directory.CreateDirectory(registry);
                File.WriteAllText(Path.Combine(registry, "values.xml"), $"<values><value name=\"MachineInstellingen\" type=\"string\">{sandbox.MachineFolder}</value></values>");

                var installed = Table("PM-InstalledDLLs", "grdName", "Version", "InstallDate");
                installed.Rows.Add("Lib.A", 1, "");
                installed.Rows.Add("Lib.C", 3, "");
                installed.Rows.Add("Lib.D", 1, "");
                installed.WriteXml(Path.Combine(prog, "PM-InstalledDLLs.xml"));
                var offered = Table("PM-Installer", "grdName", "Source", "Target", "Version", "Compressed", "Overwrite");
                offered.Rows.Add("Lib.A", "A.dll.gz", "A.dll", 2, true, true);      // newer, packed
                offered.Rows.Add("Lib.B", "B.dll", "B.dll", 5, false, true);        // not installed yet
                offered.Rows.Add("Lib.C", "C.dll", "C.dll", 3, false, true);        // same version
                offered.Rows.Add("Lib.D", "D.dll", "D.dll", 4, false, false);       // newer, but no overwrite
                offered.Rows.Add("Lib.G", "G.dll", "G.dll", 1, false, false);       // no overwrite, but not installed yet
                offered.Rows.Add("Lib.E", "E.dll", "E.dll", 1, false, true);        // not required
                offered.Rows.Add("Lib.F.OI", "F.dll", "F.dll", 9, false, true);     // office integration: skipped
                var required = Table("PM-DLLsToInstall", "DLL_Name");
                foreach (string dll in new[] { "A.dll", "B.dll", "C.dll", "D.dll", "F.dll", "G.dll" })
                    required.Rows.Add(dll);

                var files = new ConcurrentDictionary<string, byte[]>();
                files["PM-Installer.xml"] = Xml(offered);
                files["PM-InstallerRequiredDLLs.xml"] = Xml(required);
                files["A.dll.gz"] = Gzip("A versie 2");
                files["B.dll"] = Encoding.ASCII.GetBytes("B versie 5");
                files["G.dll"] = Encoding.ASCII.GetBytes("G versie 1");
                files["PM-InstallerR9n.dta"] = Installer(sandbox.Root);
                var requested = new ConcurrentQueue<string>();

                using (HttpListener listener = Serve(files, requested))
                {
                    string config = TrustServerCertificate(sandbox.Root);
                    var start = new ProcessStartInfo("xvfb-run", "-a sh -c 'mono PM-UpdateManager.exe & xdotool search --sync --name \"^Otap environment$\" > /dev/null; while sleep 1; xdotool search --name \"^Otap environment$\" windowfocus --sync key Return; do :; done; wait'")
                    { UseShellExecute = false, WorkingDirectory = prog };
                    start.EnvironmentVariables["MONO_IOMAP"] = "all";
                    start.EnvironmentVariables["MONO_REGISTRY_PATH"] = Path.Combine(sandbox.Root, "registry");
                    start.EnvironmentVariables["XDG_CONFIG_HOME"] = config;
                    using (Process run = Process.Start(start))
                        Assert.True(run.WaitForExit(120000), "PM-UpdateManager did not finish");
                }

                Assert.Equal(new[] { "A.dll.gz", "B.dll", "G.dll", "PM-InstallerR9n.dta" }, requested.Where(r => !r.EndsWith(".xml")).OrderBy(r => r));
                Assert.Equal("A versie 2", File.ReadAllText(Path.Combine(prog, "A.dll")));
                Assert.Equal("B versie 5", File.ReadAllText(Path.Combine(prog, "B.dll")));
                Assert.Equal("G versie 1", File.ReadAllText(Path.Combine(prog, "G.dll")));
                Assert.False(File.Exists(Path.Combine(prog, "A.dll.gz")) || File.Exists(Path.Combine(prog, "PM-Installer.xml")));
                var written = Table("PM-InstalledDLLs", "grdName", "Version", "InstallDate");
                written.ReadXml(Path.Combine(prog, "PM-InstalledDLLs.xml"));
                Assert.Equal("Lib.A=2 Lib.B=5 Lib.C=3 Lib.D=1 Lib.G=1", string.Join(" ", written.Rows.Cast<DataRow>().Select(r => r["grdName"] + "=" + r["Version"]).OrderBy(s => s)));
                Assert.Equal("PM-UpdateManagerR9", File.ReadAllText(Path.Combine(sandbox.Root, "installer-started.txt")).Trim());
            }
        }

        private static DataTable Table(string name, params string[] columns)
        {
            var table = new DataTable(name);
            foreach (string column in columns)
                table.Columns.Add(column, column == "Version" ? typeof(int) : column == "Compressed" || column == "Overwrite" ? typeof(bool) : typeof(string));
            return table;
        }

        private static byte[] Xml(DataTable table)
        {
            var stream = new MemoryStream();
            table.WriteXml(stream);
            return stream.ToArray();
        }

        private static byte[] Gzip(string text)
        {
            var stream = new MemoryStream();
            using (var zip = new GZipStream(stream, CompressionMode.Compress))
                zip.Write(Encoding.ASCII.GetBytes(text), 0, text.Length);
            return stream.ToArray();
        }

        /// <summary>The installer that is served: a program that writes the arguments it was started with.</summary>
        private static byte[] Installer(string folder)
        {
            string exe = Path.Combine(folder, "installer.exe");
            CompilerResults made = new Microsoft.CSharp.CSharpCodeProvider().CompileAssemblyFromSource(new CompilerParameters { GenerateExecutable = true, OutputAssembly = exe },
                $"class P {{ static void Main(string[] a) {{ System.IO.File.WriteAllLines(@\"{folder}/installer-started.txt\", a); }} }}");
            Assert.False(made.Errors.HasErrors);
            return File.ReadAllBytes(exe);
        }

        private static HttpListener Serve(ConcurrentDictionary<string, byte[]> files, ConcurrentQueue<string> requested)
        {
            string certificates = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), ".mono", "httplistener");
            Directory.CreateDirectory(certificates);
            if (!File.Exists(Path.Combine(certificates, "5001.cer")))
                Process.Start(new ProcessStartInfo("makecert", $"-r -n CN=localhost -sv \"{certificates}/5001.pvk\" \"{certificates}/5001.cer\"") { UseShellExecute = false, RedirectStandardOutput = true }).WaitForExit();
            var listener = new HttpListener();
            listener.Prefixes.Add("https://localhost:5001/downloads/");
            listener.Start();
            listener.BeginGetContext(Answer, null);
            void Answer(IAsyncResult result)
            {
                HttpListenerContext context;
                try { context = listener.EndGetContext(result); } catch (ObjectDisposedException) { return; }
                listener.BeginGetContext(Answer, null);
                string name = context.Request.Url.AbsolutePath.Substring("/downloads/".Length);
                requested.Enqueue(name);
                context.Response.StatusCode = files.TryGetValue(name, out byte[] body) ? 200 : 404;
                if (body != null)
                    context.Response.OutputStream.Write(body, 0, body.Length);
                context.Response.Close();
            }
            return listener;
        }

        /// <summary>A trust store of the program's own (XDG_CONFIG_HOME) that holds the server's certificate.</summary>
        private static string TrustServerCertificate(string folder)
        {
            string certificate = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), ".mono", "httplistener", "5001.cer");
            string pem = Path.Combine(folder, "localhost.pem");
            File.WriteAllText(pem, "-----BEGIN CERTIFICATE-----\n" + Convert.ToBase64String(File.ReadAllBytes(certificate), Base64FormattingOptions.InsertLineBreaks) + "\n-----END CERTIFICATE-----\n");
            var sync = new ProcessStartInfo("cert-sync", $"--user \"{pem}\"") { UseShellExecute = false, RedirectStandardOutput = true };
            sync.EnvironmentVariables["XDG_CONFIG_HOME"] = Path.Combine(folder, "config");
            using (Process process = Process.Start(sync))
            {
                process.StandardOutput.ReadToEnd();
                process.WaitForExit();
            }
            return sync.EnvironmentVariables["XDG_CONFIG_HOME"];
        }
    }
}
