using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Windows.Media;
using BRANODEX.CompositeControls;
using BRANODEX.CompositeControls.ViewModels;

namespace BRANODEX.File
{
    /// <summary>
    /// Base of a node of a dossier tree. Its children are read on first use of Items; selecting a node makes it the
    /// tree's SelectedItem.
    /// </summary>
    public abstract class TreeViewItemModel : ViewModel, ITreeViewItemModel
    {
        private readonly DossierTreeViewModel _tree;
        private IList<ITreeViewItemModel> _items;
        private bool _isSelected;
        private bool _isExpanded;

        protected TreeViewItemModel(DossierTreeViewModel tree, ITreeViewItemModel parent)
        {
            _tree = tree ?? throw new ArgumentNullException(nameof(tree));
            Parent = parent;
        }

        protected DossierTreeViewModel Tree => _tree;

        protected IIconService IconService => _tree.IconService;

        public ITreeViewItemModel Parent { get; }

        public IList<ITreeViewItemModel> Items => _items ?? (_items = LoadItems().ToList());

        public abstract ImageSource Icon { get; }

        public virtual ImageSource ExpandedIcon => Icon;

        public abstract string Name { get; }

        public virtual string Label => Name;

        protected abstract IEnumerable<ITreeViewItemModel> LoadItems();

        /// <summary>
        /// The names from the top of the tree down to this node, joined by "/".
        /// </summary>
        public string GetPath()
        {
            return Parent == null ? Name : Parent.GetPath() + "/" + Name;
        }

        public event CancelEventHandler Expanding;

        public event EventHandler Expanded;

        public bool IsExpanded
        {
            get { return _isExpanded; }
            set
            {
                if (_isExpanded == value)
                    return;

                var eventArgs = new CancelEventArgs();
                Expanding?.Invoke(this, eventArgs);
                if (eventArgs.Cancel)
                    return;

                SetProperty(ref _isExpanded, value);
                Expanded?.Invoke(this, EventArgs.Empty);
            }
        }

        public event CancelEventHandler Selecting;

        public event EventHandler Selected;

        public bool IsSelected
        {
            get { return _isSelected; }
            set
            {
                if (_isSelected == value)
                    return;

                var eventArgs = new CancelEventArgs();
                Selecting?.Invoke(this, eventArgs);
                if (eventArgs.Cancel)
                    return;

                SetProperty(ref _isSelected, value);
                if (value)
                    _tree.SelectedItem = this;
                Selected?.Invoke(this, EventArgs.Empty);
            }
        }

        public override string ToString()
        {
            return Name;
        }
    }
}
