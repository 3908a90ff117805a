/*
 * Tracks the pages of a setup wizard as fourteen step objects, each held in an observable property
 * with a fixed Id from 0 to 13 set in the constructor. Enumerating the wizard yields only steps
 * that are enabled and not skipped, in Id order, and every navigation and query method works over
 * that filtered sequence. SetActiveStep marks one step active and updates CurrentStep, and
 * GetActiveStep reads it back. GoToNextStep and GoToPreviousStep move CurrentStep to the nearest
 * enumerated Id above or below it. The IsNextStepEnabled and IsPreviousStepEnabled properties read
 * completion and back-navigation flags from whichever step is active.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;

namespace BRANODEX.Configuration
{
	/// <summary>
	/// Implements IEnumerable&lt;ConfigurationWizardStep&gt; so foreach and LINQ over the wizard
	/// see only enabled, non-skipped steps, while the named properties still reach every step,
	/// including disabled ones.
	/// </summary>
	public class ConfigurationWizard : ObservableObject, IEnumerable<ConfigurationWizardStep>
	{
		public ConfigurationWizardStep CannotConnectToDatabase
		{
			get => _cannotConnectToDatabase;
			set => SetProperty(ref _cannotConnectToDatabase, value);
		}

		public ConfigurationWizardStep GetLicense
		{
			get => _getLicense;
			set => SetProperty(ref _getLicense, value);
		}
		public ConfigurationWizardStep InstallationKind
		{
			get => _installationKind;
			set => SetProperty(ref _installationKind, value);
		}
		public ConfigurationWizardStep GetServerSettingsPath
		{
			get => _getServerSettingsPath;
			set => SetProperty(ref _getServerSettingsPath, value);
		}
		public ConfigurationWizardStep SqlServerKind
		{
			get => _sqlServerKind;
			set => SetProperty(ref _sqlServerKind, value);
		}
		public ConfigurationWizardStep GetDigitaalDossierPath
		{
			get => _getDigitaalDossierPath;
			set => SetProperty(ref _getDigitaalDossierPath, value);
		}
		public ConfigurationWizardStep SelectDocmakerTemplatesPath
		{
			get => _selectDocmakerTempatesPath;
			set => SetProperty(ref _selectDocmakerTempatesPath, value);
		}
		public ConfigurationWizardStep GetInvoicesPath
		{
			get => _getInvoicesPath;
			set => SetProperty(ref _getInvoicesPath, value);
		}
		public ConfigurationWizardStep PmReport
		{
			get => _pmReport;
			set => SetProperty(ref _pmReport, value);
		}
		public ConfigurationWizardStep SetPasswordForAdmin
		{
			get => _setPasswordForAdmin;
			set => SetProperty(ref _setPasswordForAdmin, value);
		}
		public ConfigurationWizardStep CreateUser
		{
			get => _createUser;
			set => SetProperty(ref _createUser, value);
		}
		public ConfigurationWizardStep AcceptChoices
		{
			get => _acceptChoices;
			set => SetProperty(ref _acceptChoices, value);
		}
		public ConfigurationWizardStep FillDatabase
		{
			get => _fillDatabase;
			set => SetProperty(ref _fillDatabase, value);
		}
		public ConfigurationWizardStep OfficeIntegration
		{
			get => _officeIntegration;
			set => SetProperty(ref _officeIntegration, value);
		}

		public string StoredException
		{
			get => _storedExeption;
			set => SetProperty(ref _storedExeption, value);
		}

		public bool LicenseEvaluated
		{
			get => _licenseEvaluated;
			set => SetProperty(ref _licenseEvaluated, value);
		}

		/// <summary>
		/// Holds the Id of the current step, not its position in the enumerated sequence; with
		/// steps 1, 2 and 4 enabled, moving on from 2 sets it to 4, not 3.
		/// </summary>
		public int CurrentStep
		{
			get => _currentStep;
			set => SetProperty(ref _currentStep, value);
		}

		public bool StartConfiguration
		{
			get => _startConfiguration;
			set => SetProperty(ref _startConfiguration, value);
		}
		/// <summary>
		/// True only when every enumerated step has StepCompleted set; disabled or skipped steps
		/// are not counted, and with no step enabled the loop does not run and the result is true.
		/// It has no backing field, so it is worked out afresh on each read.
		/// </summary>
		public bool StartConfigurationEnabled
		{
			get
			{
				var enabled = true;
				foreach (var step in this)
				{
					if (step.IsEnabled && !step.StepCompleted)
					{
						enabled = false;
					}
				}
				return enabled;
			}
		}

		/// <summary>
		/// Looks up the active page through GetActiveStep and returns that step's StepCompleted, so
		/// moving on depends only on the current page being completed. When no enumerated step is
		/// active, GetActiveStep falls back to GetLicense, so GetLicense's flag decides.
		/// </summary>
		public bool IsNextStepEnabled
		{
			get
			{
				switch (GetActiveStep())
				{
					case ConfigurationWizardPages.CannotConnectToDatabase:
						if (this.CannotConnectToDatabase.StepCompleted)
						{
							return true;
						}
						else
							return false;

					case ConfigurationWizardPages.GetLicense:
						if (this.GetLicense.StepCompleted)
						{
							return true;
						}
						else
							return false;

					case ConfigurationWizardPages.InstallationKind:
						if (this.InstallationKind.StepCompleted)
						{
							return true;
						}
						else
							return false;

					case ConfigurationWizardPages.GetServerSettingsPath:
						if (this.GetServerSettingsPath.StepCompleted)
						{
							return true;
						}
						else
							return false;

					case ConfigurationWizardPages.SqlServerKind:
						if (this.SqlServerKind.StepCompleted)
						{
							return true;
						}
						else
							return false;

					case ConfigurationWizardPages.GetDigitaalDossierPath:
						if (this.GetDigitaalDossierPath.StepCompleted)
						{
							return true;
						}
						else
							return false;

					case ConfigurationWizardPages.SelectDocmakerTemplatesPath:
						if (this.SelectDocmakerTemplatesPath.StepCompleted)
						{
							return true;
						}
						else
							return false;

					case ConfigurationWizardPages.GetInvoicesPath:
						if (this.GetInvoicesPath.StepCompleted)
						{
							return true;
						}
						else
							return false;

					case ConfigurationWizardPages.PmReport:
						if (this.PmReport.StepCompleted)
						{
							return true;
						}
						else
							return false;

					case ConfigurationWizardPages.SetPasswordForAdmin:
						if (this.SetPasswordForAdmin.StepCompleted)
						{
							return true;
						}
						else
							return false;

					case ConfigurationWizardPages.CreateUser:
						if (this.CreateUser.StepCompleted)
						{
							return true;
						}
						else
							return false;

					case ConfigurationWizardPages.AcceptChoices:
						if (this.AcceptChoices.StepCompleted)
						{
							return true;
						}
						else
							return false;

					case ConfigurationWizardPages.FillDatabase:
						if (this.FillDatabase.StepCompleted)
						{
							return true;
						}
						else
							return false;

					// Pages with no case here give false, so moving forward stays off on them.
					default:
						return false;
				}
			}
		}

		/// <summary>
		/// Returns the PreviousStepEnabled flag of the active step; the constructor sets it false
		/// for Ids 0 and 1 and true for the rest, and any page with no arm below,
		/// CannotConnectToDatabase among them, gives false.
		/// </summary>
		public bool IsPreviousStepEnabled => GetActiveStep() switch
		{
			ConfigurationWizardPages.GetLicense => GetLicense.PreviousStepEnabled,
			ConfigurationWizardPages.InstallationKind => InstallationKind.PreviousStepEnabled,
			ConfigurationWizardPages.GetServerSettingsPath => GetServerSettingsPath.PreviousStepEnabled,
			ConfigurationWizardPages.SqlServerKind => SqlServerKind.PreviousStepEnabled,
			ConfigurationWizardPages.GetDigitaalDossierPath => GetDigitaalDossierPath.PreviousStepEnabled,
			ConfigurationWizardPages.SelectDocmakerTemplatesPath => SelectDocmakerTemplatesPath.PreviousStepEnabled,
			ConfigurationWizardPages.GetInvoicesPath => GetInvoicesPath.PreviousStepEnabled,
			ConfigurationWizardPages.PmReport => PmReport.PreviousStepEnabled,
			ConfigurationWizardPages.SetPasswordForAdmin => SetPasswordForAdmin.PreviousStepEnabled,
			ConfigurationWizardPages.CreateUser => CreateUser.PreviousStepEnabled,
			ConfigurationWizardPages.AcceptChoices => AcceptChoices.PreviousStepEnabled,
			ConfigurationWizardPages.FillDatabase => FillDatabase.PreviousStepEnabled,
			_ => false,
		};
		public bool IsConfigurationRequired
		{
			get => _isConfigurationRequired;
			set => SetProperty(ref _isConfigurationRequired, value);
		}
		private ConfigurationWizardStep _cannotConnectToDatabase;
		private ConfigurationWizardStep _getLicense;
		private ConfigurationWizardStep _installationKind;
		private ConfigurationWizardStep _getServerSettingsPath;
		private ConfigurationWizardStep _sqlServerKind;
		private ConfigurationWizardStep _getDigitaalDossierPath;
		private ConfigurationWizardStep _selectDocmakerTempatesPath;
		private ConfigurationWizardStep _getInvoicesPath;
		private ConfigurationWizardStep _pmReport;
		private ConfigurationWizardStep _setPasswordForAdmin;
		private ConfigurationWizardStep _createUser;
		private ConfigurationWizardStep _acceptChoices;
		private ConfigurationWizardStep _fillDatabase;
		private ConfigurationWizardStep _officeIntegration;
		private string _storedExeption;
		private bool _licenseEvaluated;
		private int _currentStep;
		private bool _startConfiguration;
		private bool _isConfigurationRequired;




		/// <summary>
		/// Creates all fourteen steps disabled and inactive, so the enumerated sequence stays empty
		/// until IsEnabled is set on some of them; the Ids fix both the enumeration order and the
		/// values cast to ConfigurationWizardPages.
		/// </summary>
		public ConfigurationWizard()
		{
			CannotConnectToDatabase = new ConfigurationWizardStep("") { Id = 0, Name = "CannotConnectToDatabase", IsActive = false, IsEnabled = false, PreviousStepEnabled = false };
			GetLicense = new ConfigurationWizardStep("") { Id = 1, Name = "GetLicense", IsActive = false, IsEnabled = false, PreviousStepEnabled = false };
			InstallationKind = new ConfigurationWizardStep("") { Id = 2, Name = "InstallationKind", IsActive = false, IsEnabled = false, PreviousStepEnabled = true };
			GetServerSettingsPath = new ConfigurationWizardStep("") { Id = 3, Name = "GetServerSettingsPath", IsActive = false, IsEnabled = false, PreviousStepEnabled = true };
			SqlServerKind = new ConfigurationWizardStep("") { Id = 4, Name = "SqlServerKind", IsActive = false, IsEnabled = false, PreviousStepEnabled = true };
			GetDigitaalDossierPath = new ConfigurationWizardStep("") { Id = 5, Name = "GetDigitaalDossierPath", IsActive = false, IsEnabled = false, PreviousStepEnabled = true };
			SelectDocmakerTemplatesPath = new ConfigurationWizardStep("") { Id = 6, Name = "SelectDocmakerTemplatesPath", IsActive = false, IsEnabled = false, PreviousStepEnabled = true };
			GetInvoicesPath = new ConfigurationWizardStep("") { Id = 7, Name = "GetInvoicesPath", IsActive = false, IsEnabled = false, PreviousStepEnabled = true };
			PmReport = new ConfigurationWizardStep("") { Id = 8, Name = "PmReport", IsActive = false, IsEnabled = false, PreviousStepEnabled = true };
			SetPasswordForAdmin = new ConfigurationWizardStep("") { Id = 9, Name = "SetPasswordForAdmin", IsActive = false, IsEnabled = false, PreviousStepEnabled = true };
			CreateUser = new ConfigurationWizardStep("") { Id = 10, Name = "CreateUser", IsActive = false, IsEnabled = false, PreviousStepEnabled = true };
			AcceptChoices = new ConfigurationWizardStep("") { Id = 11, Name = "AcceptChoices", IsActive = false, IsEnabled = false, PreviousStepEnabled = true };
			FillDatabase = new ConfigurationWizardStep("") { Id = 12, Name = "FillDatabase", IsActive = false, IsEnabled = false, PreviousStepEnabled = true };
			OfficeIntegration = new ConfigurationWizardStep("") { Id = 13, Name = "OfficeIntegration", IsActive = false, IsEnabled = false, PreviousStepEnabled = true };
			// Assigned to the field, which bypasses SetProperty while the wizard is being built;
			// the starting step is Id 1, not 0.
			_currentStep = 1;
		}

		/// <summary>
		/// Moves to the enumerated step with the highest Id below CurrentStep. Example: with steps
		/// 1, 2 and 4 enabled and CurrentStep 4, the reversed walk visits 4, 2, 1, deactivates 4
		/// and stops at 2. Nothing happens when CurrentStep is already at or below the lowest
		/// enumerated Id.
		/// </summary>
		public void GoToPreviousStep()
		{
			if (CurrentStep > GetMinStep())
			{
				// Reverse collects the filtered steps and yields the highest Id first, which makes
				// the first Id found below CurrentStep the nearest one.
				foreach (var step in this.Reverse())
				{
					if (!step.SkipStep && step.IsEnabled)
					{
						if (step.Id == CurrentStep && step.IsActive)
						{
							step.IsActive = false;
						}
						if (step.Id < CurrentStep)
						{
							CurrentStep = step.Id;
							SetActiveStep((ConfigurationWizardPages) CurrentStep);
							return;
						}
					}
				}
			}
		}

		/// <summary>
		/// Works like GoToPreviousStep in ascending Id order. With steps 1, 2 and 4 enabled and
		/// CurrentStep 2, GetMaxStep is 4, step 2 is deactivated and step 4 becomes current and
		/// active.
		/// </summary>
		public void GoToNextStep()
		{
			if (CurrentStep < GetMaxStep())
			{
				foreach (var step in this)
				{
					if (!step.SkipStep && step.IsEnabled)
					{
						if (step.Id == CurrentStep && step.IsActive)
						{
							step.IsActive = false;
						}
						if (step.Id > CurrentStep)
						{
							CurrentStep = step.Id;
							SetActiveStep((ConfigurationWizardPages) CurrentStep);
							return;
						}
					}
				}
			}
		}

		/// <summary>
		/// Returns the highest Id among enumerated steps, but never less than 1. If only step 0 is
		/// enabled, or none, the result is 1, so GoToNextStep does nothing from CurrentStep 1.
		/// </summary>
		private int GetMaxStep()
		{
			var maxValue = 1;
			foreach (var step in this)
			{
				if (step.Id > maxValue && !step.SkipStep && step.IsEnabled)
				{
					maxValue = step.Id;
				}
			}
			return maxValue;
		}


		/// <summary>
		/// Returns the Id of the first enumerated step, which is the lowest because the enumerator
		/// yields in Id order, and falls back to 1 when nothing is enabled. With step 0 enabled the
		/// minimum is 0, so GoToPreviousStep can move back to it from 1.
		/// </summary>
		private int GetMinStep()
		{
			var minValue = 1;
			foreach (var step in this)
			{
				if (!step.SkipStep && step.IsEnabled)
				{
					minValue = step.Id;
					break;
				}
			}
			return minValue;
		}
		/// <summary>
		/// Activates the step whose Id equals the page's numeric value and deactivates every other
		/// enumerated step. A page whose step is disabled or skipped is never reached by this loop,
		/// so it is not activated and CurrentStep is left as it was, while every enumerated step
		/// still loses IsActive.
		/// </summary>
		public void SetActiveStep(ConfigurationWizardPages configurationStep)
		{
			foreach (var step in this)
			{
				if (step.Id == (int)configurationStep)
				{
					// Only enabled steps reach this line, so this assignment cannot bring a
					// disabled step into the wizard.
					step.IsEnabled = true;
					step.IsActive = true;
					CurrentStep = step.Id;
				}
				else
				{
					step.IsActive = false;
				}
			}
		}

		/// <summary>
		/// Returns the lowest-Id enumerated step that has IsActive set; a disabled or skipped step
		/// is ignored even if its IsActive is true.
		/// </summary>
		public ConfigurationWizardPages GetActiveStep()
		{
			foreach (var step in this)
			{
				if (step.IsActive)
				{
					return (ConfigurationWizardPages)step.Id;
				}
			}
			// Fallback when no enumerated step is active, for example right after construction,
			// when every step is disabled.
			return ConfigurationWizardPages.GetLicense;
		}


		/// <summary>
		/// Yields steps lazily in fixed Id order from 0 to 13, testing SkipStep and IsEnabled only
		/// when each step is reached, so flag changes made during a foreach can affect the steps
		/// still to come.
		/// </summary>
		public IEnumerator<ConfigurationWizardStep> GetEnumerator()
		{
			if (!this._cannotConnectToDatabase.SkipStep && this.CannotConnectToDatabase.IsEnabled)
			{
				yield return CannotConnectToDatabase;
			}
			if (!GetLicense.SkipStep && GetLicense.IsEnabled)
			{
				yield return GetLicense;
			}
			if (!this._installationKind.SkipStep && this._installationKind.IsEnabled)
			{
				yield return InstallationKind;
			}
			if (!GetServerSettingsPath.SkipStep && GetServerSettingsPath.IsEnabled)
			{
				yield return GetServerSettingsPath;
			}
			if (!SqlServerKind.SkipStep && SqlServerKind.IsEnabled)
			{
				yield return SqlServerKind;
			}
			if (!GetDigitaalDossierPath.SkipStep && GetDigitaalDossierPath.IsEnabled)
			{
				yield return GetDigitaalDossierPath;
			}
			if (!SelectDocmakerTemplatesPath.SkipStep && SelectDocmakerTemplatesPath.IsEnabled)
			{
				yield return SelectDocmakerTemplatesPath;
			}
			if (!GetInvoicesPath.SkipStep && GetInvoicesPath.IsEnabled)
			{
				yield return GetInvoicesPath;
			}
			if (!PmReport.SkipStep && PmReport.IsEnabled)
			{
				yield return PmReport;
			}
			if (!SetPasswordForAdmin.SkipStep && SetPasswordForAdmin.IsEnabled)
			{
				yield return SetPasswordForAdmin;
			}
			if (!CreateUser.SkipStep && CreateUser.IsEnabled)
			{
				yield return CreateUser;
			}
			if (!AcceptChoices.SkipStep && AcceptChoices.IsEnabled)
			{
				yield return AcceptChoices;
			}
			if (!FillDatabase.SkipStep && FillDatabase.IsEnabled)
			{
				yield return FillDatabase;
			}
			if (!OfficeIntegration.SkipStep && OfficeIntegration.IsEnabled)
			{
				yield return OfficeIntegration;
			}
		}
	
		IEnumerator IEnumerable.GetEnumerator()
		{
			return GetEnumerator();
		}
	}

	/// <summary>
	/// Holds one wizard page's state. IsEnabled and SkipStep decide whether the wizard visits the
	/// step at all, IsActive marks the page shown, StepCompleted allows moving forward and
	/// PreviousStepEnabled allows moving back.
	/// </summary>
	public class ConfigurationWizardStep : ObservableObject
	{
		public int Id
		{
			get => _id;
			set => SetProperty(ref _id, value);
		}
		public string Name
		{
			get => _name;
			set => SetProperty(ref _name, value);
		}
		public bool IsActive
		{
			get => _isActive;
			set => SetProperty(ref _isActive, value);
		}
		public bool IsEnabled
		{
			get => _isEnabled;
			set => SetProperty(ref _isEnabled, value);
		}
		public bool PreviousStepEnabled
		{
			get => _previousStepEnabled;
			set => SetProperty(ref _previousStepEnabled, value);
		}
		/// <summary>
		/// When true, the step is left out of every enumeration of the wizard, whatever IsEnabled
		/// says.
		/// </summary>
		public bool SkipStep
		{
			get => _skipStep;
			set => SetProperty(ref _skipStep, value);
		}
		public bool StepCompleted
		{
			get => _stepCompleted;
			set => SetProperty(ref _stepCompleted, value);
		}

		private int _id;
		private string _name;
		private bool _isActive;
		private bool _isEnabled;
		private bool _previousStepEnabled;
		private bool _skipStep;
		private bool _stepCompleted;


		/// <summary>
		/// The wizard passes an empty name here and sets Name again in its object initializer,
		/// which runs after this constructor.
		/// </summary>
		public ConfigurationWizardStep(string name = "")
		{
			Name = name;
			IsActive = false;
		}
	}
}
