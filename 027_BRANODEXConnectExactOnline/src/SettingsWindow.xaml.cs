/*
 * Settings dialog that closes itself in response to events on its SettingsWindowModel: saving sets
 * DialogResult true, while cancelling or a finished delete sets it false. DataContextChanged moves
 * the handlers from the old model to the new one. Because of this, both the model assigned in the
 * constructor and the null assigned on closing keep subscriptions in step. Before a delete the
 * user is asked to confirm and can stop it.
 */
using System;
using System.ComponentModel;
using System.Windows;
using BRANODEX.CompositeControls;

using SettingsMessages = BRANODEX.Connect.ExactOnline.Resources.SettingsMessages;


namespace BRANODEX.Connect.ExactOnline
{
	public partial class SettingsWindow : Window
	{
		public SettingsWindow()
		{
			InitializeComponent();

			// Hooked before the chaining constructor sets DataContext, so the first model gets
			// subscribed too.
			DataContextChanged += SettingsView_DataContextChanged;
			Closing += SettingsView_Closing;
		}

		public SettingsWindow(SettingsWindowModel model, Window owner) : this()
		{
			DataContext = model ?? throw new ArgumentNullException(nameof(model));
			Owner       = owner ?? throw new ArgumentNullException(nameof(owner));
		}

		private void SettingsView_DataContextChanged(object sender, DependencyPropertyChangedEventArgs eventArgs)
		{
			if (eventArgs.OldValue is SettingsWindowModel oldModel)
			{
				oldModel.Canceled                   -= Settings_Canceled;
				oldModel.SettingAccessor.Saved      -= Saved;
				oldModel.SettingAccessor.Deleting   -= Deleting;
				oldModel.SettingAccessor.Deleted    -= Deleted;
			}

			if (eventArgs.NewValue is SettingsWindowModel newModel)
			{
				newModel.Canceled                 += Settings_Canceled;
				newModel.SettingAccessor.Saved    += Saved;
				newModel.SettingAccessor.Deleting += Deleting;
				newModel.SettingAccessor.Deleted  += Deleted;
			}
		}

		private void Saved(object sender, EventArgs eventArgs)
		{
			DialogResult = true;
			Close();
		}

		private void Deleting(object sender, CancelEventArgs eventArgs)
		{
			if (DataContext is SettingsWindowModel model)
			{
				// The wording depends on whether the settings apply to all users.
				var question = model.AllUsers ? SettingsMessages.DeleteAllUsersSettings_Question : SettingsMessages.DeleteSettings_Question;

				// Any answer other than OK sets Cancel, which stops the delete.
				eventArgs.Cancel = BRANODEX.CompositeControls.Show.Dialog.Question(question, new QuestionProperties { Title = SettingsMessages.DeleteSettings_Title, OkButtonText = SettingsMessages.DeleteSettings_OkButtonText, CancelButtonText = SettingsMessages.DeleteSettings_CancelButtonText }, MessageBoxButton.OKCancel, this) != MessageBoxResult.OK;
			}
		}

		private void Deleted(object sender, EventArgs eventArgs)
		{
			DialogResult = false;
			Close();
		}

		private void Settings_Canceled(object sender, EventArgs eventArgs)
		{
			DialogResult = false;
			Close();
		}

		private void SettingsView_Closing(object sender, CancelEventArgs eventArgs)
		{
			// Clearing the model fires DataContextChanged, which unhooks all four handlers from
			// it.
			DataContext = null;
		}
	}
}
