/*
 * A modal window for a SettingsViewModel that closes itself when the model's SettingAccessor
 * raises Saved or Deleted (dialog result true) or when the model raises Canceled (dialog result
 * false). Before a delete goes ahead, the Deleting handler asks the user to confirm and cancels
 * the delete unless OK is chosen. Handlers move from the old model to the new one on every
 * DataContext change. Clearing the DataContext on closing detaches them all.
 */
namespace BRANODEX.Connect.EBoekhouden
{
  public partial class SettingsView
    : System.Windows.Window
  {
    #region Constructors

    public SettingsView()
    {
      InitializeComponent();

      // These handlers are attached before the other constructor assigns DataContext, so that
      // assignment hooks the model's events.
      DataContextChanged += SettingsView_DataContextChanged;
      Closing += SettingsView_Closing;
    }

    public SettingsView( SettingsViewModel model, System.Windows.Window owner )
      : this()
    {
      if( model == null ) throw new System.ArgumentNullException( "model" );
      if( owner == null ) throw new System.ArgumentNullException( "owner" );

      DataContext = model;
      Owner = owner;
    }

    #endregion Constructors

    #region Events related to the DataContext

    private void SettingsView_DataContextChanged( object sender, System.Windows.DependencyPropertyChangedEventArgs eventArgs )
    {
      // Handlers come off the old model first, so a model that has been replaced can no longer
      // close this window or prompt from it.
      var oldViewModel = eventArgs.OldValue as SettingsViewModel;
      if( oldViewModel != null )
      {
        oldViewModel.Canceled -= Settings_Canceled;
        oldViewModel.SettingAccessor.Deleting -= Deleting;
        oldViewModel.SettingAccessor.Deleted -= Deleted;
        oldViewModel.SettingAccessor.Saved -= Saved;
      }

      var newViewModel = eventArgs.NewValue as SettingsViewModel;
      if( newViewModel != null )
      {
        newViewModel.Canceled += Settings_Canceled;
        // Deleting is a cancelable event, so this window can veto a delete through the
        // CancelEventArgs.
        newViewModel.SettingAccessor.Deleting += Deleting;
        newViewModel.SettingAccessor.Deleted += Deleted;
        newViewModel.SettingAccessor.Saved += Saved;
      }
    }

    #endregion Events related to the DataContext

    #region Events related to the idea of save, delete or cancel

    private void Saved( object sender, System.EventArgs eventArgs )
    {
      // Saved and Deleted both produce true, so DialogResult alone does not tell the caller which
      // one happened.
      DialogResult = true;
      Close();
    }

    private void Deleting( object sender, System.ComponentModel.CancelEventArgs eventArgs )
    {
      // If the DataContext is not a SettingsViewModel, Cancel keeps its incoming value and no
      // question is shown.
      var settings = DataContext as SettingsViewModel;
      if( settings != null )
      {
        // For example, when AllUsers is true the user sees DeleteAllUsersSettings_Question;
        // otherwise DeleteSettings_Question.
        var question = settings.AllUsers ? BRANODEX.Connect.EBoekhouden.Resources.Labels.DeleteAllUsersSettings_Question : BRANODEX.Connect.EBoekhouden.Resources.Labels.DeleteSettings_Question;
        // Cancel becomes true for any result other than OK, which blocks the delete.
        eventArgs.Cancel = CompositeControls.Show.Dialog.Question( question, new CompositeControls.QuestionProperties
                                                  {
                                                    Title = BRANODEX.Connect.EBoekhouden.Resources.Labels.DeleteSettings_Title,
                                                    OkButtonText = BRANODEX.Connect.EBoekhouden.Resources.Labels.DeleteSettings_OkButtonText,
                                                    CancelButtonText = BRANODEX.Connect.EBoekhouden.Resources.Labels.DeleteSettings_CancelButtonText
                                                  } , System.Windows.MessageBoxButton.OKCancel, this ) != System.Windows.MessageBoxResult.OK;
      }
    }

    private void Deleted( object sender, System.EventArgs eventArgs )
    {
      DialogResult = true;
      Close();
    }

    private void Settings_Canceled( object sender, System.EventArgs eventArgs )
    {
      DialogResult = false;
      Close();
    }

    #endregion Events related to the idea of save, delete or cancel

    #region Event related to closing this view

    private void SettingsView_Closing( object sender, System.ComponentModel.CancelEventArgs eventArgs )
    {
      // Setting null raises DataContextChanged with NewValue null, which removes all four handlers
      // from the model and its SettingAccessor.
      DataContext = null;
    }

    #endregion Event related to closing this view
  }
}
