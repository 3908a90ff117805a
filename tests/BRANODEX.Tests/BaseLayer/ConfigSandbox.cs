using System;
using System.IO;
using System.Linq;
using System.Xml.Linq;
using BRANODEX.Configuration;
using Microsoft.Win32;
using Xunit;

namespace BRANODEX.Tests.BaseLayer
{
    /// <summary>
    /// A settings chain of its own in a temp folder: the registry key SOFTWARE\WelraLor (current user) names the
    /// machine folder, whose MachineInstellingen.xml names the server and user folders. Every test class that uses
    /// ConfigService.Current joins the collection "ConfigService", so that no two of them run at once.
    /// </summary>
    public sealed class ConfigSandbox : IDisposable
    {
        private const string KeyName = @"SOFTWARE\WelraLor";
        public readonly string Root = Path.Combine(Path.GetTempPath(), "BRANODEX.Tests." + Guid.NewGuid().ToString("N"));
        public string MachineFolder => Path.Combine(Root, "machine");
        public string ServerFolder => Path.Combine(Root, "server");
        public string UserFolder => Path.Combine(Root, "user");

        public ConfigSandbox(params (string Key, string Value)[] machineSettings)
        {
            Directory.CreateDirectory(MachineFolder);
            Directory.CreateDirectory(ServerFolder);
            Write(Path.Combine(MachineFolder, "MachineInstellingen.xml"),
                new[] { ("ServerPath", ServerFolder), ("UserPath", UserFolder) }.Concat(machineSettings).ToArray());
            using (RegistryKey key = Registry.CurrentUser.CreateSubKey(KeyName))
                key.SetValue("MachineInstellingen", MachineFolder);
            ConfigService.ReloadCurrent();
        }

        public void Server(params (string Key, string Value)[] settings) => Write(Path.Combine(ServerFolder, "ServerInstellingen.xml"), settings);

        public void User(params (string Key, string Value)[] settings)
        {
            Directory.CreateDirectory(UserFolder);
            Write(Path.Combine(UserFolder, "GebruikersInstellingen.xml"), settings);
        }

        private static void Write(string file, (string Key, string Value)[] settings) =>
            new XElement("configuration", new XElement("appSettings",
                settings.Select(s => new XElement("add", new XAttribute("key", s.Key), new XAttribute("value", s.Value))))).Save(file);

        public void Dispose()
        {
            ConfigService.ReloadCurrent();
            Registry.CurrentUser.DeleteSubKeyTree(KeyName, false);
            Directory.Delete(Root, true);
        }
    }

    [CollectionDefinition("ConfigService", DisableParallelization = true)]
    public class ConfigServiceCollection
    {
    }
}
