using System;
using System.Windows.Input;
using BRANODEX;
using BRANODEX.Configuration;

namespace UserInterface.ViewModels
{
    /// <summary>
    /// The configuration window's model: it walks the steps of the configuration wizard and lists
    /// what the configuration still lacks. It can be finished once nothing is lacking.
    /// </summary>
    public class ConfigurationViewModel : ObservableObject
    {
        private string[] errors;

        public ConfigurationViewModel(BRANODEX.Configuration.ConfigurationWizard configurationWizard)
        {
            ConfigurationWizard = configurationWizard ?? throw new ArgumentNullException(nameof(configurationWizard));

            NextStepCommand = new RelayCommand(param => ConfigurationWizard.GoToNextStep(), param => ConfigurationWizard.IsNextStepEnabled);
            PreviousStepCommand = new RelayCommand(param => ConfigurationWizard.GoToPreviousStep(), param => ConfigurationWizard.IsPreviousStepEnabled);
            CheckCommand = new RelayCommand(param => Check());
            FinishCommand = new RelayCommand(param => Finished?.Invoke(this, true), param => Errors.Length == 0);
            CancelCommand = new RelayCommand(param => Finished?.Invoke(this, false));

            Check();
        }

        public BRANODEX.Configuration.ConfigurationWizard ConfigurationWizard { get; }

        /// <summary>
        /// What the configuration still lacks, from ConfigService.
        /// </summary>
        public string[] Errors
        {
            get { return errors; }
            private set { SetProperty(ref errors, value); }
        }

        public ICommand NextStepCommand { get; }
        public ICommand PreviousStepCommand { get; }
        public ICommand CheckCommand { get; }
        public ICommand FinishCommand { get; }
        public ICommand CancelCommand { get; }

        /// <summary>
        /// Raised with true when the configuration is finished, with false when it is cancelled.
        /// </summary>
        public event EventHandler<bool> Finished;

        /// <summary>
        /// Reads the configuration again; without errors every enabled step counts as completed.
        /// </summary>
        public void Check()
        {
            Errors = ConfigService.Current.Errors;
            ConfigurationWizard.IsConfigurationRequired = Errors.Length > 0;
            foreach (var step in ConfigurationWizard)
            {
                step.StepCompleted = Errors.Length == 0;
            }
            ConfigurationWizard.StartConfiguration = Errors.Length == 0;
        }
    }
}
