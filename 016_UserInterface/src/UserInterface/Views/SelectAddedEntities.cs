using System.Collections.Specialized;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Controls.Primitives;
using UserInterface.MVVM;

namespace UserInterface.Views
{
    /// <summary>
    /// Makes a list select the entity that its screen has just added to the list's items, while the
    /// screen has SelectAddedEntitiesInList switched on (the screens switch it on around the add).
    /// </summary>
    public static class SelectAddedEntities
    {
        public static readonly DependencyProperty IsEnabledProperty =
            DependencyProperty.RegisterAttached("IsEnabled", typeof(bool), typeof(SelectAddedEntities), new PropertyMetadata(false, OnIsEnabledChanged));

        public static bool GetIsEnabled(DependencyObject dependencyObject)
        {
            return (bool)dependencyObject.GetValue(IsEnabledProperty);
        }

        public static void SetIsEnabled(DependencyObject dependencyObject, bool value)
        {
            dependencyObject.SetValue(IsEnabledProperty, value);
        }

        private static void OnIsEnabledChanged(DependencyObject dependencyObject, DependencyPropertyChangedEventArgs eventArgs)
        {
            if (!(dependencyObject is Selector selector) || !(bool)eventArgs.NewValue)
                return;

            ((INotifyCollectionChanged)selector.Items).CollectionChanged += (sender, e) =>
            {
                if (e.Action == NotifyCollectionChangedAction.Add && e.NewItems.Count > 0 &&
                    selector.DataContext is ViewModel viewModel && viewModel.SelectAddedEntitiesInList)
                {
                    selector.SelectedItem = e.NewItems[0];
                    (selector as DataGrid)?.ScrollIntoView(e.NewItems[0]);
                    (selector as ListBox)?.ScrollIntoView(e.NewItems[0]);
                }
            };
        }
    }
}
