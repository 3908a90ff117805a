/*
 * A modal window that shows a SelectDateRangeViewModel and closes when that model raises Confirmed
 * (dialog result true) or Canceled (dialog result false). Each time the DataContext changes, the
 * window drops its handlers from the old model and attaches them to the new one. Clearing the
 * DataContext on closing detaches them, so the model no longer calls back into a closed window.
 */
namespace BRANODEX.Connect.EBoekhouden
{
  public partial class SelectDateRangeView
    : System.Windows.Window
  {
    #region Constructors

    public SelectDateRangeView()
    {
      InitializeComponent();

      // These handlers are attached before the other constructor assigns DataContext, so that
      // assignment already reaches the subscription logic.
      DataContextChanged += SelectDateRangeView_DataContextChanged;
      Closing += SelectDateRangeView_Closing;
    }

    public SelectDateRangeView( SelectDateRangeViewModel model, System.Windows.Window owner )
      : this()
    {
      if( model == null ) throw new System.ArgumentNullException( "model" );
      if( owner == null ) throw new System.ArgumentNullException( "owner" );

      // This assignment raises DataContextChanged, which hooks the model's Confirmed and Canceled
      // events.
      DataContext = model;
      Owner = owner;
    }

    #endregion Constructors

    #region Events related to the DataContext

    private void SelectDateRangeView_DataContextChanged( object sender, System.Windows.DependencyPropertyChangedEventArgs eventArgs )
    {
      // The 'as' casts skip null or non-matching values, so a cleared DataContext only unhooks.
      var oldViewModel = eventArgs.OldValue as SelectDateRangeViewModel;
      if( oldViewModel != null )
      {
        oldViewModel.Confirmed -= SelectDateRange_Confirmed;
        oldViewModel.Canceled -= SelectDateRange_Canceled;
      }

      var newViewModel = eventArgs.NewValue as SelectDateRangeViewModel;
      if( newViewModel != null )
      {
        newViewModel.Confirmed += SelectDateRange_Confirmed;
        newViewModel.Canceled += SelectDateRange_Canceled;
      }
    }

    #endregion Events related to the DataContext

    #region Events related to the idea of confirmation, or cancellation

    private void SelectDateRange_Canceled( object sender, System.EventArgs eventArgs )
    {
      // ShowDialog then returns false to the caller.
      DialogResult = false;
      Close();
    }

    private void SelectDateRange_Confirmed( object sender, System.EventArgs eventArgs )
    {
      DialogResult = true;
      Close();
    }

    #endregion Events related to the idea of confirmation, or cancellation

    #region Event related to closing this view

    private void SelectDateRangeView_Closing( object sender, System.ComponentModel.CancelEventArgs eventArgs )
    {
      // Setting null raises DataContextChanged with NewValue null, which unhooks the model's
      // events.
      DataContext = null;
    }

    #endregion Event related to closing this view
  }
}
