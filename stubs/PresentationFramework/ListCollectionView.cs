// Stand-in for WPF's PresentationFramework under Mono, continued (see Controls.cs): the list view type of a view-model
// field (016's KlantBatchInvoerViewModel.relaties), so that Mono can load the view model's class, and the grouped view
// of 010's invoice lines (FacturatiesViewModel): its first group description names the groups, in the order their
// first items come. Nothing is filtered or sorted.
using System.Collections;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Globalization;
using System.Linq;

namespace System.Windows.Data
{
    public class CollectionView
    {
        private readonly IEnumerable _collection;

        public CollectionView(IEnumerable collection)
        {
            _collection = collection;
        }

        public virtual ObservableCollection<GroupDescription> GroupDescriptions { get; } = new ObservableCollection<GroupDescription>();

        /// <summary>The groups of the items by the first group description; null without one.</summary>
        public virtual ReadOnlyObservableCollection<object> Groups
        {
            get
            {
                if (GroupDescriptions.Count == 0) return null;
                var groups = new ObservableCollection<object>();
                foreach (var item in _collection)
                {
                    var name = GroupDescriptions[0].GroupNameFromItem(item, 0, CultureInfo.CurrentCulture);
                    var group = groups.Cast<Group>().FirstOrDefault(g => Equals(g.Name, name));
                    if (group == null) groups.Add(group = new Group(name));
                    group.Add(item);
                }
                return new ReadOnlyObservableCollection<object>(groups);
            }
        }

        private sealed class Group : CollectionViewGroup
        {
            public Group(object name) : base(name) { }
            public override bool IsBottomLevel => true;
            public void Add(object item) => ProtectedItems.Add(item);
        }
    }

    public class ListCollectionView : CollectionView
    {
        public ListCollectionView(IList list) : base(list)
        {
        }
    }

    public abstract class CollectionViewGroup
    {
        protected CollectionViewGroup(object name)
        {
            Name = name;
            ProtectedItems = new ObservableCollection<object>();
            Items = new ReadOnlyObservableCollection<object>(ProtectedItems);
        }

        public object Name { get; }
        public ReadOnlyObservableCollection<object> Items { get; }
        protected ObservableCollection<object> ProtectedItems { get; }
        public abstract bool IsBottomLevel { get; }
    }

    public class PropertyGroupDescription : GroupDescription
    {
        public PropertyGroupDescription(string propertyName)
        {
            PropertyName = propertyName;
        }

        public string PropertyName { get; set; }

        /// <summary>The value at the item's dotted property path; null where the path names no property.</summary>
        public override object GroupNameFromItem(object item, int level, CultureInfo culture)
        {
            foreach (var name in PropertyName.Split('.'))
                item = item?.GetType().GetProperty(name)?.GetValue(item);
            return item;
        }
    }
}
