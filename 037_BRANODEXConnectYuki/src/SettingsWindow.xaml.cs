/*
 * Code-behind for a modal settings dialog bound to a SettingsWindowModel. It listens to the
 * model's SettingAccessor for Saved, Deleting and Deleted, and to the model's Canceled event.
 * Saving or deleting closes the dialog with a result of true, and canceling closes it with false.
 * Before a delete goes ahead, the user is asked to confirm it. Closing clears the DataContext,
 * which detaches all four handlers.
 */
using System;
using System.ComponentModel;
using System.Windows;
using BRANODEX.CompositeControls;

namespace BRANODEX.Connect.Yuki
{
	public partial class SettingsWindow : Window
	{
		public SettingsWindow()
		{
			InitializeComponent();
			DataContextChanged += SettingsView_DataContextChanged;
			Closing += SettingsView_Closing;
		}

		public SettingsWindow(SettingsWindowModel model, Window owner) : this()
		{
			DataContext = model ?? throw new ArgumentNullException(nameof(model));
			Owner = owner ?? throw new ArgumentNullException(nameof(owner));
		}

		private void SettingsView_DataContextChanged(object sender, DependencyPropertyChangedEventArgs eventArgs)
		{
			if (eventArgs.OldValue is SettingsWindowModel oldModel)
			{
				// Unsubscribing goes through oldModel.SettingAccessor, so it reaches the right
				// handlers only if that property still returns the instance that was subscribed.
				oldModel.SettingAccessor.Saved -= Saved;
				oldModel.SettingAccessor.Deleting -= Deleting;
				oldModel.SettingAccessor.Deleted -= Deleted;
				oldModel.Canceled -= Settings_Canceled;
			}

			if (eventArgs.NewValue is SettingsWindowModel newModel)
			{
				newModel.SettingAccessor.Saved += Saved;
				newModel.SettingAccessor.Deleting += Deleting;
				newModel.SettingAccessor.Deleted += Deleted;
				newModel.Canceled += Settings_Canceled;
			}
		}

		private void Saved(object sender, EventArgs eventArgs)
		{
			DialogResult = true;
			Close();
		}

		private void Deleting(object sender, CancelEventArgs eventArgs)
		{
			// If the DataContext is not a SettingsWindowModel, no question is shown and the delete
			// goes ahead.
			if (DataContext is SettingsWindowModel connector)
			{
				// AllUsers picks the wording for deleting the shared settings rather than only the
				// current user's.
				var message = connector.AllUsers ? Yuki.Resources.Messages.DeleteAllUsersSettingsQuestion : Yuki.Resources.Messages.DeleteUserSettingsQuestion;
				// Any answer other than OK, including dismissing the question, sets Cancel and
				// stops the delete.
				eventArgs.Cancel = CompositeControls.Show.Dialog.Question(message, new QuestionProperties
				{
					Title = Yuki.Resources.Labels.DeleteSettings,
					OkButtonText = Yuki.Resources.Labels.Delete,
					CancelButtonText = Yuki.Resources.Labels.Cancel
				}, MessageBoxButton.OKCancel, this) != MessageBoxResult.OK;
			}
		}

		private void Deleted(object sender, EventArgs eventArgs)
		{
			DialogResult = true;
			Close();
		}

		private void Settings_Canceled(object sender, EventArgs eventArgs)
		{
			DialogResult = false;
			Close();
		}

		private void SettingsView_Closing(object sender, CancelEventArgs eventArgs)
		{
			// Clearing the DataContext removes the subscriptions so that the model and its
			// accessor no longer call into this closed window.
			DataContext = null;
		}
	}
}
