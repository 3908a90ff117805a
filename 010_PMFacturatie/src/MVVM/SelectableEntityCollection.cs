using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Linq;
using BRANODEX;

namespace PM_Facturatie.MVVM
{
    /// <summary>
    /// An entity with a check box of its own in a list.
    /// </summary>
    public class SelectableEntityModel<T> : ObservableObject where T : class
    {
        private bool _isSelected;

        public SelectableEntityModel(T entity)
        {
            Entity = entity;
        }

        public T Entity { get; }

        public bool IsChecked
        {
            get { return _isSelected; }
            set { SetProperty(ref _isSelected, value); }
        }
    }

    /// <summary>
    /// The list of selectable entities of a screen; SelectionChanged follows every check box.
    /// </summary>
    public class SelectableEntityCollection<T> : ObservableCollection<SelectableEntityModel<T>> where T : class
    {
        public event EventHandler SelectionChanged;

        public IEnumerable<T> GetSelectedEntities()
        {
            return this.Where(model => model.IsChecked).Select(model => model.Entity);
        }

        public void SelectEntities(IEnumerable<T> entities)
        {
            var selection = entities.ToList();
            foreach (var model in this)
            {
                model.IsChecked = selection.Contains(model.Entity);
            }
        }

        public void AddRange(IEnumerable<T> entities)
        {
            foreach (var entity in entities)
            {
                Add(new SelectableEntityModel<T>(entity));
            }
        }

        public void RemoveAll()
        {
            Clear();
        }

        protected override void InsertItem(int index, SelectableEntityModel<T> item)
        {
            item.PropertyChanged += Item_PropertyChanged;
            base.InsertItem(index, item);
        }

        protected override void RemoveItem(int index)
        {
            this[index].PropertyChanged -= Item_PropertyChanged;
            base.RemoveItem(index);
            SelectionChanged?.Invoke(this, EventArgs.Empty);
        }

        protected override void ClearItems()
        {
            foreach (var model in this)
            {
                model.PropertyChanged -= Item_PropertyChanged;
            }
            base.ClearItems();
            SelectionChanged?.Invoke(this, EventArgs.Empty);
        }

        private void Item_PropertyChanged(object sender, PropertyChangedEventArgs e)
        {
            if (e.PropertyName == nameof(SelectableEntityModel<T>.IsChecked))
            {
                SelectionChanged?.Invoke(this, EventArgs.Empty);
            }
        }
    }
}
