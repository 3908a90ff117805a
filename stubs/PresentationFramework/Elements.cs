// Stand-in for WPF's PresentationFramework under Mono, continued (see Controls.cs): the panels, resources and names
// that the windows' constructors reach when a program opens them (the start-window tests make each window the way
// its program does), kept as plain values. Nothing is laid out or looked up in a theme.
using System.Collections;
using System.Collections.Generic;

namespace System.Windows
{
    /// <summary>
    /// The resources of an element: what the code puts in them, by key. A key that no one declared gives null, as
    /// under WPF. The view's own resources are not read here; what the programs take from a view's dictionary by
    /// key are its collection views (grouped lists), so a key the view declares gives a collection view, made when
    /// first asked for.
    /// </summary>
    public class ResourceDictionary : Hashtable
    {
        internal string ViewStrings = "";

        public override object this[object key]
        {
            get
            {
                string name = key as string;
                if (!ContainsKey(key) && name != null && name.Length < 128 && ViewStrings.IndexOf((char)name.Length + name, StringComparison.Ordinal) >= 0)
                    base[key] = new Data.CollectionViewSource();
                return base[key];
            }
            set { base[key] = value; }
        }
    }

    /// <summary>A resource that neither the element, nor its window, nor the application holds.</summary>
    public class ResourceReferenceKeyNotFoundException : InvalidOperationException
    {
        public ResourceReferenceKeyNotFoundException(string message, object key) : base(message) { Key = key; }

        public object Key { get; }
    }

    public partial class FrameworkElement
    {
        private ResourceDictionary resources;
        private Dictionary<string, object> names;
        internal string ViewStrings = "";

        public ResourceDictionary Resources
        {
            get { return resources ?? (resources = new ResourceDictionary { ViewStrings = ViewStrings }); }
            set { resources = value; }
        }

        /// <summary>A resource of this element or of the application (there is no tree of elements above it here).</summary>
        public object FindResource(object key)
        {
            if (Resources.ContainsKey(key)) return Resources[key];
            object found = Application.Current?.TryFindResource(key);
            if (found != null) return found;
            if (key is string) Application.RefuseViewPart(ViewStrings, (string)key, "resource");
            throw new ResourceReferenceKeyNotFoundException("'" + key + "' resource not found.", key);
        }

        /// <summary>An element that the loaded view names (Application.LoadComponent registers them), or null.</summary>
        public object FindName(string name)
        {
            object element;
            return names != null && names.TryGetValue(name, out element) ? element : null;
        }

        internal void RegisterName(string name, object element)
        {
            (names ?? (names = new Dictionary<string, object>()))[name] = element;
        }
    }

    public partial class Application
    {
        private ResourceDictionary resources;

        public ResourceDictionary Resources { get { return resources ?? (resources = new ResourceDictionary()); } set { resources = value; } }

        public object TryFindResource(object key) { return Resources.ContainsKey(key) ? Resources[key] : null; }

        /// <summary>
        /// What a view declares beyond its named elements (its resources, a grid's rows and columns) is not made here:
        /// code that reaches such a part of the view is refused, so that a test can tell it from a part the view lacks.
        /// </summary>
        internal static void RefuseViewPart(string viewStrings, string key, string what)
        {
            if (key.Length < 128 && viewStrings.IndexOf((char)key.Length + key, StringComparison.Ordinal) >= 0)
                throw new NotSupportedException("The stand-in does not make the " + what + " '" + key + "' that the view declares.");
        }
    }

}

namespace System.Windows.Controls
{
    /// <summary>The children of a panel, in the order they were added.</summary>
    public class UIElementCollection : IEnumerable
    {
        private readonly List<UIElement> items = new List<UIElement>();
        private readonly FrameworkElement logicalParent;

        public UIElementCollection(UIElement visualParent, FrameworkElement logicalParent)
        {
            this.logicalParent = logicalParent;
        }

        public int Count { get { return items.Count; } }
        public UIElement this[int index] { get { return items[index]; } }

        /// <summary>The element becomes the panel's child: it inherits the panel's data context.</summary>
        public int Add(UIElement element)
        {
            if (element is FrameworkElement) ((FrameworkElement)element).Parent = logicalParent;
            items.Add(element);
            return items.Count - 1;
        }
        public void Remove(UIElement element)
        {
            if (items.Remove(element) && element is FrameworkElement) ((FrameworkElement)element).Parent = null;
        }

        public void Clear()
        {
            foreach (UIElement element in items)
                if (element is FrameworkElement) ((FrameworkElement)element).Parent = null;
            items.Clear();
        }
        public IEnumerator GetEnumerator() { return items.GetEnumerator(); }
    }

    public class RichTextBox : Control
    {
        public Documents.FlowDocument Document { get; set; }
    }

    /// <summary>A grid's columns or rows: those the code adds. The view's are not made here, so reaching past them is
    /// refused.</summary>
    public class DefinitionCollection<T> : IEnumerable
    {
        private readonly List<T> items = new List<T>();

        public int Count { get { return items.Count; } }
        public void Add(T definition) { items.Add(definition); }
        public void Clear() { items.Clear(); }
        public IEnumerator GetEnumerator() { return items.GetEnumerator(); }

        public T this[int index]
        {
            get
            {
                if (index >= items.Count) throw new NotSupportedException("The stand-in does not make the grid definitions that the view declares.");
                return items[index];
            }
        }
    }

    public class ColumnDefinitionCollection : DefinitionCollection<ColumnDefinition> { }
    public class RowDefinitionCollection : DefinitionCollection<RowDefinition> { }

    public class Panel : FrameworkElement
    {
        private UIElementCollection children;

        public UIElementCollection Children { get { return children ?? (children = new UIElementCollection(this, this)); } }
    }
}

namespace System.Windows.Data
{
    public abstract class BindingBase { }

    /// <summary>What SetBinding gives; the binding itself is kept by the element.</summary>
    public sealed class BindingExpression
    {
        internal BindingExpression() { }
    }

    /// <summary>A binding by path, as a grid-view column keeps it.</summary>
    public class Binding : BindingBase
    {
        public Binding() { }

        /// <summary>A binding by path, as 076's charts give their series.</summary>
        public Binding(string path) { Path = new PropertyPath(path); }

        public PropertyPath Path { get; set; }
    }
}

namespace System.Windows
{
    public class PropertyPath
    {
        public PropertyPath(string path) { Path = path; }

        public string Path { get; set; }
    }
}

namespace System.Windows.Documents
{
    /// <summary>The formatted text a message box can show instead of plain text; nothing is formatted here.</summary>
    public class FlowDocument { }
}
