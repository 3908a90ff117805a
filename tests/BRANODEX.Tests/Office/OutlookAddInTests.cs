extern alias file;

using System;
using System.ComponentModel.Design;
using System.IO;
using System.Linq;
using BRANODEX.Base;
using BRANODEX.Configuration;
using BRANODEX.Tests.BaseLayer;
using file::BRANODEX.File.Registration;
using Microsoft.Office.Interop.Outlook;
using Microsoft.Office.Tools;
using Microsoft.VisualStudio.Tools.Applications.Runtime;
using WelraLor.Office.Outlook2013;
using Xunit;

namespace BRANODEX.Tests.Office
{
    [Collection("ConfigService")]
    public class OutlookAddInTests
    {
        /// <summary>
        /// The host's part: Outlook gives the add-in its application, starts it, and loads its ribbon per window.
        /// </summary>
        private sealed class Host : IDisposable
        {
            public readonly ConfigSandbox Sandbox = new ConfigSandbox();
            public readonly Application Outlook = new Application();
            public readonly ThisAddIn AddIn;

            public Host()
            {
                Environment.SetEnvironmentVariable("OUTLOOK_STANDIN_STORE", Sandbox.Root);
                AddIn = Start();
            }

            public ThisAddIn Start()
            {
                var services = new ServiceContainer();
                services.AddService(typeof(Application), Outlook);
                IEntryPoint addIn = new ThisAddIn(new Factory(), services);
                addIn.Initialize(services);
                addIn.FinishInitialization();
                return (ThisAddIn)addIn;
            }

            public WelraLorOfficeRibbon Ribbon(string ribbonId, object window) => (WelraLorOfficeRibbon)AddIn.LoadRibbons(ribbonId, window).Single();

            public MailItem Mail(string subject, params string[] to)
            {
                var mail = (MailItem)Outlook.CreateItem(OlItemType.olMailItem);
                foreach (var recipient in to) mail.Recipients.Add(recipient);
                mail.Subject = subject;
                return mail;
            }

            public void Dispose()
            {
                Environment.SetEnvironmentVariable("OUTLOOK_STANDIN_STORE", null);
                Sandbox.Dispose();
            }
        }

        /// <summary>
        /// A host that has no configuration of its own (so no binding redirects), as an application domain with the
        /// add-in's folder: it loads the ribbon of an explorer and tells what the button shows and whether the
        /// resources needed System.Resources.Extensions.
        /// </summary>
        public sealed class PlainHost : MarshalByRefObject
        {
            public string[] LoadRibbon()
            {
                var outlook = new Application();
                var services = new ServiceContainer();
                services.AddService(typeof(Application), outlook);
                IEntryPoint addIn = new ThisAddIn(new Factory(), services);
                addIn.Initialize(services);
                var explorer = outlook.Explorers.Add(outlook.Session.GetDefaultFolder(OlDefaultFolders.olFolderSentMail));
                var button = ((WelraLorOfficeRibbon)((ThisAddIn)addIn).LoadRibbons("Microsoft.Outlook.Explorer", explorer).Single()).MailRegisterMailItemRibbonButton;
                return new[] { button.Label, button.Image.Width.ToString() }
                    .Concat(AppDomain.CurrentDomain.GetAssemblies().Select(a => a.GetName().Name).Where(name => name == "System.Resources.Extensions")).ToArray();
            }
        }

        [Fact]
        public void TheRibbonLoadsInAHostWithoutBindingRedirects()
        {
            var setup = new AppDomainSetup
            {
                ApplicationBase = Path.GetDirectoryName(new Uri(typeof(ThisAddIn).Assembly.CodeBase).LocalPath),
                ConfigurationFile = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") + ".config")
            };
            var outlook = AppDomain.CreateDomain("Outlook", null, setup);
            try
            {
                var host = (PlainHost)outlook.CreateInstanceAndUnwrap(typeof(PlainHost).Assembly.FullName, typeof(PlainHost).FullName);

                Assert.Equal(new[] { "Registreren", "1" }, host.LoadRibbon());
            }
            finally
            {
                AppDomain.Unload(outlook);
            }
        }

        [Fact]
        public void StartupPutsTheRegisteredCategoryOnTheListOnceAndARegisteredMailCarriesIt()
        {
            using (var host = new Host())
            {
                host.Start();
                var mail = host.Mail("Offerte", "klant@example.nl");
                mail.Categories = "Klant; Offerte";
                mail.AddDocumentRegisteredCategory();

                Assert.Equal("PM-Geregistreerd", host.Outlook.Session.Categories.Cast<Category>().Single().Name);
                Assert.Equal("Klant;Offerte;PM-Geregistreerd", mail.Categories);
                Assert.True(mail.HasCategory("pm-geregistreerd") && !host.Mail("Brief").HasDocumentRegisteredCategory());
            }
        }

        [Fact]
        public void TheExplorerOffersToRegisterOneSentMailInAMailFolder()
        {
            using (var host = new Host())
            {
                var sent = host.Mail("Offerte", "klant@example.nl");
                sent.Send();
                var draft = host.Mail("Concept");
                var explorer = host.Outlook.Explorers.Add(sent.Parent);
                var button = host.Ribbon("Microsoft.Outlook.Explorer", explorer).MailRegisterMailItemRibbonButton;
                var states = new[] { button.Enabled, false, false, false, false };

                explorer.AddToSelection(sent);
                states[1] = button.Enabled;
                explorer.AddToSelection(draft);
                states[2] = button.Enabled;
                explorer.ClearSelection();
                explorer.AddToSelection(draft);
                states[3] = button.Enabled;
                explorer.ClearSelection();
                explorer.AddToSelection(sent);
                states[4] = button.Enabled;
                explorer.CurrentFolder = host.Outlook.Session.GetDefaultFolder(OlDefaultFolders.olFolderContacts);

                Assert.Equal(new[] { false, true, false, false, true }, states);
                Assert.False(button.Enabled);
            }
        }

        [Fact]
        public void TheReadInspectorOffersToRegisterItsMailOnlyWhenItWasSent()
        {
            using (var host = new Host())
            {
                var sent = host.Mail("Offerte", "klant@example.nl");
                sent.Send();

                Assert.True(host.Ribbon("Microsoft.Outlook.Mail.Read", host.Outlook.Inspectors.Add(sent)).ReadMailRegisterMailItemRibbonButton.Enabled);
                Assert.False(host.Ribbon("Microsoft.Outlook.Mail.Read", host.Outlook.Inspectors.Add(host.Mail("Concept"))).ReadMailRegisterMailItemRibbonButton.Enabled);
            }
        }

        [Fact]
        public void SendAndRegisterSendsTheMailTaggedWithANewGuidUnlessTheSettingSaysNo()
        {
            using (var host = new Host())
            {
                ConfigService.Current.Credentials = new Credentials { PersoonId = 12, Gebruikersnaam = "jan" };
                var mail = host.Mail("Offerte", "klant@example.nl");
                var oldGuid = Guid.NewGuid();
                mail.AddSentMessageGuid(oldGuid);
                host.AddIn.SentMessageGuids.Add(oldGuid);
                var inspector = host.Outlook.Inspectors.Add(mail);
                host.Ribbon("Microsoft.Outlook.Mail.Compose", inspector).NewMailRegisterMailItemRibbonButton.PerformClick();

                Assert.True(mail.Sent);
                Assert.Equal(new[] { mail.GetSentMessageGuid() }, host.AddIn.SentMessageGuids);
                Assert.NotEqual(oldGuid, mail.GetSentMessageGuid());

                var settings = new SettingsViewModel { OutlookRegisterOutgoing = AllowExecute.No };
                settings.SaveCommand.Execute(null);
                var untagged = host.Mail("Factuur", "klant@example.nl");
                host.Ribbon("Microsoft.Outlook.Mail.Compose", host.Outlook.Inspectors.Add(untagged)).NewMailRegisterMailItemRibbonButton.PerformClick();

                Assert.True(untagged.Sent && !untagged.HasSentMessageGuid());
                Assert.False(host.Mail(" ", "klant@example.nl").HasSubject() || host.Mail("Offerte").HasRecipients());
            }
        }

        [Fact]
        public void TheAddressesOfAnExchangeMailAreResolvedToSmtp()
        {
            using (var host = new Host())
            {
                var session = host.Outlook.Session;
                var piet = session.AddExchangeUser("Piet Boekhouder", "piet@kantoor.nl");
                session.AddExchangeUser("Jan Collega", "jan@kantoor.nl");
                session.AddAccount("piet@kantoor.nl", session.CreateStore("Postvak Piet", piet), piet);
                var mail = host.Mail("Offerte", "Jan Collega", "klant@example.nl");
                mail.Send();

                var result = mail.ResolveSmtpAddresses();

                Assert.Equal(("piet@kantoor.nl", null, true), (result.SenderSmtpAddress, result.SentRepresentingSmtpAddress, result.IsInSentMailFolder));
                Assert.Equal(new[] { "jan@kantoor.nl", "klant@example.nl" }, result.RecipientSmtpAddresses);
                Assert.Equal(new[] { "piet@kantoor.nl", "piet@kantoor.nl", "piet@kantoor.nl" }, new[] { result.MailboxOwnerSmtpAddress, result.StoreUserSmtpAddress, result.CurrentSmtpAddress });
            }
        }

        [Fact]
        public void WithoutAMailboxOwnerTheSendingAccountOfTheStoreIsCurrent()
        {
            using (var host = new Host())
            {
                var session = host.Outlook.Session;
                var store = session.CreateStore("Persoonlijke mappen");
                session.AddAccount("info@kantoor.nl", store);
                var mail = host.Mail("Offerte", "klant@example.nl");
                mail.SendUsingAccount = session.AddAccount("piet@kantoor.nl", store);
                mail.Send();

                var result = mail.ResolveSmtpAddresses();

                Assert.Equal(new[] { "info@kantoor.nl", "piet@kantoor.nl" }, result.AccountSmtpAddresses);
                Assert.Equal((null, null), (result.MailboxOwnerSmtpAddress, result.StoreUserSmtpAddress));
                Assert.Equal(new[] { "piet@kantoor.nl", "piet@kantoor.nl" }, new[] { result.CurrentSmtpAddress, mail.GetCurrentSmtpAddress() });
            }
        }
    }
}
