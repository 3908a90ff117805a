/*
 * Edits the item list of one Dashboard and tracks unsaved changes in IsDirty. Assigning Dashboard
 * moves the PropertyChanged subscriptions from the old dashboard and its items to the new ones.
 * From then on, a property change on the dashboard or an item marks it dirty, except IsSelected,
 * which only re-announces CurrentItem. Margin and large-image settings are held here and pushed to
 * every item. The commands add items picked in a dialog, delete the selected ones and move the
 * single selected item one step; list changes raise no item events, so each of these sets IsDirty
 * itself.
 */
using BRANODEX;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Windows.Input;
using UserInterface.MVVM;

namespace UserInterface.ViewModels
{
    public class DashboardEditorViewModel : SubViewModel
    {
        /// <summary>
        /// Plain flag with no comparison: every assignment raises IsDirty, even when the value
        /// stays the same.
        /// </summary>
        public bool IsDirty
        {
            get { return isDirty; }
            set
            {
                isDirty = value;
                RaisePropertyChanged("IsDirty");
            }
        }

        public Dashboard Dashboard
        {
            get { return dashboard; }
            set
            {
                // Handlers are detached from the old dashboard and its items so they can no longer
                // mark this editor dirty.
                if (dashboard != null)
                {
                    dashboard.PropertyChanged -= OnDashboardPropertyChanged;
                    if (dashboard.Items != null)
                    {
                        foreach (DashboardItem item in dashboard.Items)
                        {
                            item.PropertyChanged -= OnItemPropertyChanged;
                        }
                    }
                }
                dashboard = value;
                if (dashboard != null)
                {
                    dashboard.PropertyChanged += OnDashboardPropertyChanged;
                    if (dashboard.Items != null)
                    {
                        // The first item's margin and the first link's image size become the
                        // editor's values, and their setters copy them to every item; this happens
                        // before the item handlers are attached further down, so
                        // OnItemPropertyChanged does not see these writes.
                        DashboardItem firstItem = dashboard.Items.FirstOrDefault();
                        if (firstItem != null)
                        {
                            ItemMargin = firstItem.Margin;
                        }
                        var firstLink = dashboard.Items.OfType<DashboardLink>().FirstOrDefault();
                        if (firstLink != null)
                        {
                            IsLargeImage = firstLink.IsLargeImage;
                        }
                        foreach (var item in dashboard.Items)
                        {
                            item.Initialize();
                            item.PropertyChanged += OnItemPropertyChanged;
                        }
                    }
                }
                RaisePropertyChanged("Dashboard");
            }
        }

        public DashboardItem CurrentItem
        {
            get
            {
                // Returns an item only when exactly one is selected; with none or with two
                // selected it is null, which disables both move commands.
                if (dashboard == null || dashboard.Items.Count(l => l.IsSelected) != 1)
                {
                    return null;
                }

                return dashboard.Items.SingleOrDefault(l => l.IsSelected);
            }
        }

        public bool IsLargeImage
        {
            get { return isLargeImage; }
            set
            {
                isLargeImage = value;
                // Expects Dashboard to be set; only DashboardLink items get the value, and panels
                // are left as they are.
                dashboard.Items.OfType<DashboardLink>().ToList().ForEach(i => i.IsLargeImage = isLargeImage);
                RaisePropertyChanged("IsLargeImage");
            }
        }

        public int ItemMargin
        {
            get { return itemMargin; }
            set
            {
                itemMargin = value;
                // Applied to every item, links and panels alike.
                dashboard.Items.ToList().ForEach(i => i.Margin = itemMargin);
                RaisePropertyChanged("ItemMargin");
            }
        }

        public ICommand CreateCommand { get; private set; }
        public ICommand DeleteCommand { get; private set; }
        public ICommand MoveLeftCommand { get; private set; }
        public ICommand MoveRightCommand { get; private set; }
        public ICommand ClearLinkTextCommand { get; private set; }

        #region Member declarations

        private bool isDirty = false;
        private Dashboard dashboard;
        /// <summary>
        /// Default margin, used until a loaded dashboard supplies its first item's margin.
        /// </summary>
        private int itemMargin = 8;
        private bool isLargeImage;

        #endregion Member declarations

        public DashboardEditorViewModel(ViewModel parentViewModel)
            : base(parentViewModel)
        {
        }

        protected override void CreateCommands()
        {
            CreateCommand = new RelayCommand(
                param => this.Create());
            DeleteCommand = new RelayCommand(
                param => this.Delete(), 
                param => dashboard != null && dashboard.Items.Any(l => l.IsSelected));
            MoveLeftCommand = new RelayCommand(
                param => this.MoveLeft(), 
                param => this.CanMoveLeft());
            MoveRightCommand = new RelayCommand(
                param => this.MoveRight(), 
                param => this.CanMoveRight());
            ClearLinkTextCommand = new RelayCommand(
                param => this.ClearLinkText(param as DashboardLink), 
                param => this.CanClearLinkText(param as DashboardLink));
        }

        #region Command handlers

        private void Create()
        {
            var dialogViewModel = new DashboardItemSelectViewModel();
            // Items are added only when the dialog is confirmed; closing it any other way changes
            // nothing.
            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                dialogViewModel = sender as DashboardItemSelectViewModel;
                // Existing items are deselected first, so afterwards only the newly added items
                // are selected.
                dashboard.Items.ToList().ForEach(l => l.IsSelected = false);
                
                foreach (var link in dialogViewModel.SelectedLinks)
                {
                    // New links take the editor's current image size and margin before their
                    // handler is attached, so these settings alone do not mark the editor dirty;
                    // IsDirty is set once at the end.
                    link.IsLargeImage = IsLargeImage;
                    link.Margin = ItemMargin;
                    this.Dashboard.Items.Add(link);
                    link.IsSelected = true;
                    link.PropertyChanged += OnItemPropertyChanged;
                }

                foreach (var panel in dialogViewModel.SelectedPanels)
                {
                    panel.Margin = ItemMargin;
                    this.Dashboard.Items.Add(panel);
                    panel.IsSelected = true;
                    panel.PropertyChanged += OnItemPropertyChanged;
                }

                this.IsDirty = true;
            };
            MVVM.WindowService.Current.ShowDialog(dialogViewModel);
        }

        private void Delete()
        {
            bool? showConfirmationDialog = MVVM.WindowService.Current.ShowConfirmationDialog(string.Format(UserInterface.Resources.Teksten.DeleteConfirmation, "de geselecteerde element(-en)"));
            if (!showConfirmationDialog.GetValueOrDefault())
            {
                return;
            }

            // Copied with ToList before the loop because removing from Items while enumerating a
            // live query over it would break the enumeration.
            var selectedItems = dashboard.Items.Where(l => l.IsSelected).ToList();
            foreach (DashboardItem selectedItem in selectedItems)
            {
                // The handler is detached so a removed item can no longer affect IsDirty or
                // CurrentItem.
                selectedItem.PropertyChanged -= OnItemPropertyChanged;
                this.Dashboard.Items.Remove(selectedItem);
            }
            this.IsDirty = true;
        }

        private void MoveLeft()
        {
            Move(-1);
        }

        private void MoveRight()
        {
            Move(1);
        }

        /// <summary>
        /// Relies on the Can* checks. Example: with items A, B, C and B current, MoveLeft removes B
        /// from index 1 and reinserts it at 0, giving B, A, C. A non-first item has index at least
        /// 1 and a non-last one at most Count-2, so the insert position stays in range.
        /// </summary>
        private void Move(int offset)
        {
            DashboardItem item = this.CurrentItem;
            int index = this.Dashboard.Items.IndexOf(item);
            this.Dashboard.Items.Remove(item);
            // Remove and Insert do not raise item PropertyChanged, so IsDirty is set here.
            this.Dashboard.Items.Insert(index + offset, item);
            this.IsDirty = true;
        }

        private bool CanMoveLeft()
        {
            // Items.First() is reached only when CurrentItem is not null, so the list is not empty
            // there.
            return this.CurrentItem != null && this.CurrentItem != this.Dashboard.Items.First();
        }

        private bool CanMoveRight()
        {
            return this.CurrentItem != null && this.CurrentItem != this.Dashboard.Items.Last();
        }

        private void ClearLinkText(DashboardLink link)
        {
            if (link == null)
            {
                return;
            }

            link.Text = null;
        }

        private bool CanClearLinkText(DashboardLink link)
        {
            if (link == null)
            {
                return false;
            }

            // Disabled when the link text is already null or empty.
            return !String.IsNullOrEmpty(link.Text);
        }

        #endregion

        #region Event handlers

        private void OnDashboardPropertyChanged(object sender, PropertyChangedEventArgs e)
        {
            this.IsDirty = true;
        }

        /// <summary>
        /// Selection changes alter only CurrentItem and do not count as edits; any other property
        /// change does.
        /// </summary>
        private void OnItemPropertyChanged(object sender, PropertyChangedEventArgs e)
        {
            if (e.PropertyName == "IsSelected")
            {
                this.RaisePropertyChanged("CurrentItem");
            }
            else
            {
                this.IsDirty = true;
            }
        }

        #endregion
    }
}
