/*
 * Code-behind for a WPF user control that keeps a tab control and the checkboxes in its tab
 * headers in step. Clicking a header checkbox selects its tab, and selecting the incoming or
 * outgoing mail tab ticks that tab's enabled checkbox. When the record-file or digi-record tab is
 * hidden, the other one is selected if it is visible. The view follows the view model's Document,
 * moving its PropertyChanged subscription whenever DataContext changes, and returns to the first
 * tab when Relation is cleared.
 */
using System;
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;
using BRANODEX.Domain;
using BRANODEX.File.RecordFile;

namespace BRANODEX.File.Registration
{
    public partial class DocumentRegistrationView : UserControl
    {
        #region Constructors

        public DocumentRegistrationView()
        {
            InitializeComponent();

            // Must run after InitializeComponent, because the named elements it wires up do not
            // exist before then.
            Initialize();
        }		

        #endregion Constructors
		
        #region Private methods

        private void Initialize()
        {
            DataContextChanged += DocumentRegistrationView_DataContextChanged;

            DocumentRegistrationTabControl.SelectionChanged += DocumentRegistrationTabControl_SelectionChanged;

            IncomingMailTabItemCheckBox.Click += IncomingMailTabItemCheckBox_Click;
            OutgoingMailTabItemCheckBox.Click += OutgoingMailTabItemCheckBox_Click;

            RecordFileTabItem.IsVisibleChanged += RecordFileTabItem_IsVisibleChanged;
            RecordFileTabItemCheckBox.Click += RecordFileTabItemCheckBox_Click;

            DigiRecordTabItem.IsVisibleChanged += DigiRecordTabItem_IsVisibleChanged;
            DigiRecordTabItemCheckBox.Click += DigiRecordTabItemCheckBox_Click;
        }

        #region Event handlers

        private void DocumentRegistrationTabControl_SelectionChanged(object sender, SelectionChangedEventArgs eventArgs)
        {
            if (eventArgs == null)
                throw new ArgumentNullException(nameof(eventArgs));

            // SelectionChanged bubbles up from selectors inside the tab content as well, so events
            // whose Source is not a TabControl are ignored.
            var tabControl = eventArgs.Source as TabControl;
            if (tabControl != null)
            {
                var selectedTabItem = tabControl.SelectedItem as TabItem;
                if (selectedTabItem != null)
                {
                    // Tabs are matched by their x:Name. Selecting a mail tab only ever ticks its
                    // checkbox and never clears it, and other tabs leave the checkboxes untouched.
                    switch(selectedTabItem.Name)
                    {
                        case "IncomingMailTabItem":
                            if (IncomingMailTabItemCheckBox.IsEnabled)
                                IncomingMailTabItemCheckBox.IsChecked = true;
                            break;
                        case "OutgoingMailTabItem":
                            if (OutgoingMailTabItemCheckBox.IsEnabled)
                                OutgoingMailTabItemCheckBox.IsChecked = true;
                            break;
                    }
                }
            }
        }

        private void IncomingMailTabItemCheckBox_Click(object sender, RoutedEventArgs eventArgs)
        {
            // Selecting the tab raises SelectionChanged, which would tick the box again. Saving
            // and restoring the value keeps the user's click, so a click that unticks the box
            // selects the tab and still leaves it unticked.
            var isChecked = IncomingMailTabItemCheckBox.IsChecked;
            IncomingMailTabItem.IsSelected = true;
            IncomingMailTabItemCheckBox.IsChecked = isChecked;
        }

        private void OutgoingMailTabItemCheckBox_Click(object sender, RoutedEventArgs eventArgs)
        {
            var isChecked = OutgoingMailTabItemCheckBox.IsChecked;
            OutgoingMailTabItem.IsSelected = true;
            OutgoingMailTabItemCheckBox.IsChecked = isChecked;
        }

        private void RecordFileTabItem_IsVisibleChanged(object sender, DependencyPropertyChangedEventArgs eventArgs)
        {
            // Reacts only when the tab becomes hidden, so that selection moves to the visible
            // partner tab instead of staying on a hidden one.
            if (eventArgs.Property.Name == "IsVisible" && !(bool) eventArgs.NewValue)
            {
                if(DigiRecordTabItem.IsVisible)
                    DigiRecordTabItem.IsSelected = true;
            }
        }

        private void RecordFileTabItemCheckBox_Click(object sender, RoutedEventArgs eventArgs)
        {
            RecordFileTabItem.IsSelected = true;
        }

        private void DigiRecordTabItem_IsVisibleChanged(object sender, DependencyPropertyChangedEventArgs eventArgs)
        {
            // Mirror of the record-file handler: hiding this tab moves the selection to the
            // record-file tab if that tab is shown.
            if (eventArgs.Property.Name == "IsVisible" && !(bool) eventArgs.NewValue)
            {
                if(RecordFileTabItem.IsVisible)
                    RecordFileTabItem.IsSelected = true;
            }
        }

        private void DigiRecordTabItemCheckBox_Click(object sender, RoutedEventArgs eventArgs)
        {
            DigiRecordTabItem.IsSelected = true;
        }

        private void DocumentRegistrationView_DataContextChanged(object sender, DependencyPropertyChangedEventArgs eventArgs)
        {
            // Unsubscribing from the old Document stops a replaced view model from still driving
            // this view's tab selection.
            var oldViewModel = eventArgs.OldValue as DocumentRegistrationViewModel;
            if (oldViewModel != null)
                oldViewModel.Document.PropertyChanged -= Document_PropertyChanged;

            var newViewModel = eventArgs.NewValue as DocumentRegistrationViewModel;
            if (newViewModel != null)
                newViewModel.Document.PropertyChanged += Document_PropertyChanged;
        }

        private void Document_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
        {
            var document = sender as DocumentViewModel;

            // The first tab is selected only when the Relation property itself changed and its new
            // value is null. Other property changes, or a non-null Relation, leave the selection
            // as it is.
            if(document != null && document.Relation == null)
            {
                if (eventArgs.PropertyName == "Relation")
                    DocumentRegistrationTabControl.SelectedIndex = 0;
            }
        }

        #endregion Event handlers

        #endregion Private methods
    }
}
