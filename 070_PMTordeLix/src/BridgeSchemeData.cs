/*
 * Models one node of a bridge scheme tree for data binding. Its expansion, selection and
 * visibility flags raise PropertyChanged when set. Children are not stored: reading Items asks
 * BBHelpers.Current for the rows under this node's BridgeCode, unless LastLevel is "Y", which
 * marks a leaf. The expand, select, contains and find walks all recurse through Items and match
 * codes without regard to case.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.ComponentModel;

namespace PM_TordeLix
{
    public class BridgeSchemeData : INotifyPropertyChanged
    {
        public delegate void SetSelected(BridgeSchemeData bridgeSchemeAccount);
        /// <summary>
        /// Called by the IsSelected setter with this node. The setter has no null check, so this
        /// must be assigned before IsSelected is set.
        /// </summary>
        public SetSelected SelectBridgeItem;

        public string BridgeCode { get; set; }
        public string Description { get; set; }
        public string PLB { get; set; }
        public string TurnoverCode { get; set; }
        public string LanguageID { get; set; }
        public string Parent { get; set; }
        public string LastLevel { get; set; }
        public string ActivePassive { get; set; }
        public string LeadsheetCode { get; set; }
        public string Version { get; set; }
        public string Versie { get; set; } //Same as Version, 'Versie' is Dutch for version.

        private bool _expanded;
        public bool IsExpanded
        {
            get { return _expanded; }
            set { _expanded = value; OnPropertyChanged("IsExpanded"); }
        }

        private bool _selected;
        public bool IsSelected
        {
            get { return _selected; }
            set { _selected = value; SelectBridgeItem(this); OnPropertyChanged("IsSelected"); }
        }

        private bool _visible = true;
        public bool IsVisible
        {
            get => _visible;
            set { _visible = value; OnPropertyChanged("IsVisible"); }
        }

        public List<BridgeSchemeData> Items
        {
            // Not cached, so each read calls GetBridgeSchemeRows again. A leaf returns null, which
            // is why every walk checks LastLevel before it enumerates.
            get { return LastLevel != "Y" ? BBHelpers.Current.GetBridgeSchemeRows(BridgeCode) : null; }
        }


        public void ExpandTree()
        {
            if (LastLevel != "Y")
            {
                IsExpanded = true;

                foreach (var item in Items)
                {
                    item.ExpandTree();
                }
            }
        }

        /// <summary>
        /// Expands only the branch that leads to code, and the matching node too if it is not a
        /// leaf. Contains runs again at each level, so each subtree is scanned once per ancestor.
        /// </summary>
        public void ExpandTree(string code)
        {
            if (LastLevel != "Y")
            {
                if (Contains(code))
                {
                    IsExpanded = true;

                    foreach (var item in Items)
                    {
                        item.ExpandTree(code);
                    }
                }
            }
        }

        /// <summary>
        /// Selects every matching node in the subtree rather than stopping at the first, but does
        /// not search below a node that matches.
        /// </summary>
        public void SelectItem(string bridgeCode)
        {
            if (Equals(bridgeCode))
            {
                IsSelected = true;
            }
            else if (LastLevel != "Y")
            {
                foreach (var item in Items)
                {
                    item.SelectItem(bridgeCode);
                }
            }
        }

        public bool Contains(string bridgeCode)
        {
            if (Equals(bridgeCode))
                return true;
            else if (LastLevel != "Y")
                return Items.Any(i => i.Contains(bridgeCode));

            return false;
        }

        /// <summary>
        /// Depth-first search in child order that returns the first match, or null if nothing
        /// matches.
        /// </summary>
        public BridgeSchemeData Find(string bridgeCode)
        {
            if (Equals(bridgeCode))
                return this;
            else if (LastLevel != "Y")
            {
                foreach (var item in Items)
                {
                    var obj = item.Find(bridgeCode);
                    if (obj != null)
                        return obj;
                }
            }
            return null;
        }

        /// <summary>
        /// A null or empty BridgeCode never matches, so such nodes cannot be found or selected.
        /// </summary>
        private bool Equals(string bridgeCode)
        {
            return !string.IsNullOrEmpty(BridgeCode) && BridgeCode.Equals(bridgeCode, StringComparison.InvariantCultureIgnoreCase);
        }

        #region INotifyPropertyChanged Members
        public event PropertyChangedEventHandler PropertyChanged;

        protected virtual void OnPropertyChanged(string propertyChanged)
        {
            PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(propertyChanged));
        }

        #endregion

        public override string ToString()
        {
            // For example, code "A1" with description "Cash" gives "A1 - Cash".
            return BridgeCode + " - " + Description;
        }
    }
}
