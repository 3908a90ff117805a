/*
 * Picks a DataTemplate for an item by looking up implicit DataTemplateKey resources, first for the
 * item's concrete type and then for each interface it implements. This lets one template keyed to
 * an interface serve every implementing class.
 */
using System;
using System.Linq;
using System.Windows;
using System.Windows.Controls;

namespace BRANODEX.CompositeControls.ViewModels
{
    public class InterfaceDataTemplateSelector : DataTemplateSelector
    {
        public override DataTemplate SelectTemplate(object item, DependencyObject container)
        {
            DataTemplate template = null;
            if (item != null && container != null)
            {
                // Try the item's own type first, then the interfaces it implements.
                FrameworkElement element = container as FrameworkElement;
                Type type = item.GetType();

                // TryFindResource searches the element, its ancestors and the application
                // resources, and the first key that resolves wins. The order of GetInterfaces is
                // not guaranteed, so two matching interface templates can compete.
                template = Enumerable.Repeat(type, 1).Concat(type.GetInterfaces())
                    .Select(candidate => new DataTemplateKey(candidate))
                    .Select(element.TryFindResource)
                    .OfType<DataTemplate>()
                    .FirstOrDefault();
            }

            // With no match, the base selector's null result lets WPF use its usual lookup.
            return template ?? base.SelectTemplate(item, container);
        }
    }
}
