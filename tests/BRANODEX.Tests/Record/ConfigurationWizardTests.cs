using System;
using System.IO;
using BRANODEX.Configuration;
using BRANODEX.Tests.BaseLayer;
using UserInterface.ViewModels;
using Xunit;

namespace BRANODEX.Tests.Record
{
    [Collection("ConfigService")]
    public class ConfigurationWizardTests
    {
        // SQL Server can't be had: its steps end in their connection error, and the connection stays the one thing lacking.
        [Fact]
        public void TheWizardConfiguresAnEmptyInstallationUntilOnlyTheDatabaseIsLacking()
        {
            string appData = Environment.GetEnvironmentVariable("APPDATA");
            using (var sandbox = new ConfigSandbox())
            {
                // What the installer leaves: the registry key and an empty machine file.
                File.WriteAllText(Path.Combine(sandbox.MachineFolder, "MachineInstellingen.xml"), "<configuration><appSettings /></configuration>");
                Environment.SetEnvironmentVariable("APPDATA", sandbox.Root);
                string Map(string name) => Directory.CreateDirectory(Path.Combine(sandbox.Root, name)).FullName;
                try
                {
                    var wizard = new ConfigurationViewModel(new global::BRANODEX.Configuration.ConfigurationWizard { IsConfigurationRequired = true });
                    ConfigurationWizardPages Page() => wizard.ConfigurationWizard.GetActiveStep();
                    void Save(ConfigurationWizardPages page)
                    {
                        Assert.Equal(page, Page());
                        Assert.False(wizard.NextStepCommand.CanExecute(null));
                        wizard.ApplyCommand.Execute(null);
                        Assert.Null(wizard.UserMessage);
                        wizard.NextStepCommand.Execute(null);
                    }
                    void Skip(ConfigurationWizardPages page, bool canSave)
                    {
                        Assert.Equal((page, canSave), (Page(), wizard.ApplyCommand.CanExecute(null)));
                        wizard.SkipCommand.Execute(null);
                    }

                    Assert.Equal(new[] { "ServerPath Not Found in Machine Settings" }, wizard.Errors);
                    Assert.False(wizard.FinishCommand.CanExecute(null));

                    wizard.LicensePath = Map("licentie");
                    Save(ConfigurationWizardPages.GetLicense);
                    Skip(ConfigurationWizardPages.InstallationKind, false);
                    wizard.ServerPath = Path.Combine(sandbox.Root, "share");
                    (wizard.ProgPath, wizard.ClassicPath, wizard.LogPath, wizard.DataPath) = (Map("prog"), Map("classic"), Map("log"), Map("data"));
                    Save(ConfigurationWizardPages.GetServerSettingsPath);
                    Assert.True(wizard.PreviousStepCommand.CanExecute(null));
                    (wizard.DatabaseServer, wizard.DatabaseNaam) = ("np:sql01", "Kantoor");
                    Save(ConfigurationWizardPages.SqlServerKind);

                    // The dossier folder is also written to the database, which fails here.
                    wizard.DigitaalDossier = Map("dossier");
                    wizard.ApplyCommand.Execute(null);
                    Assert.NotNull(wizard.UserMessage);
                    Assert.False(wizard.NextStepCommand.CanExecute(null));
                    Skip(ConfigurationWizardPages.GetDigitaalDossierPath, true);

                    wizard.DocmakerPath = Map("sjablonen");
                    Save(ConfigurationWizardPages.SelectDocmakerTemplatesPath);
                    wizard.InvoicesPath = Map("facturen");
                    Save(ConfigurationWizardPages.GetInvoicesPath);
                    wizard.ReportPath = Map("report");
                    Save(ConfigurationWizardPages.PmReport);
                    Skip(ConfigurationWizardPages.SetPasswordForAdmin, true);
                    Skip(ConfigurationWizardPages.CreateUser, false);
                    Save(ConfigurationWizardPages.AcceptChoices);

                    // Filling the database brings it up to date as signing in does, which fails here too.
                    wizard.ApplyCommand.Execute(null);
                    Assert.NotNull(wizard.UserMessage);
                    Assert.False(wizard.ConfigurationWizard.FillDatabase.StepCompleted);
                    Skip(ConfigurationWizardPages.FillDatabase, true);

                    // The last step checks the configuration again.
                    Assert.Equal(ConfigurationWizardPages.OfficeIntegration, Page());
                    Assert.False(wizard.SkipCommand.CanExecute(null));
                    ConfigService config = ConfigService.Current;
                    Assert.Equal((Path.Combine(sandbox.Root, "share"), Map("licentie"), Map("dossier"), Map("sjablonen"), Map("report"), "np:sql01"),
                        (config.ServerPath, config.LicensePath, config.DigitaalDossier, config.DocmakerPath, config.ReportPath, config.DataBaseDetails.ServerNaam));
                    Assert.Equal(Map("facturen"), config.ServerSettings.GetPath(StandardLocation.InvoicesPath));
                    Assert.Single(wizard.Errors);
                    Assert.StartsWith("Het is niet gelukt een verbinding te maken met de database", wizard.Errors[0]);
                    Assert.False(wizard.FinishCommand.CanExecute(null));
                }
                finally
                {
                    Environment.SetEnvironmentVariable("APPDATA", appData);
                }
            }
        }
    }
}
