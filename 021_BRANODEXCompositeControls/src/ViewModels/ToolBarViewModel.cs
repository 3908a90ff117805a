/*
 * Holds a toolbar's ordered button view models. The list starts empty, and only assigning a new
 * list raises a change notification; adding to the existing one does not.
 */
using System.Collections.Generic;

namespace BRANODEX.CompositeControls.ViewModels
{
    public class ToolBarViewModel : ViewModel
    {
        private IList<ToolBarButtonViewModel> _items = new List<ToolBarButtonViewModel>();

        public virtual IList<ToolBarButtonViewModel> Items
        {
            get { return _items; }
            set { SetProperty(ref _items, value, nameof(Items)); }
        }
    }
}
