// Stand-in for the VSTO runtime (Microsoft.Office.Tools.Common: Microsoft.Office.Tools), which can't be had here.
// The host (Office's VSTO loader; in the tests, the test) makes the add-in with a Factory and a service provider that
// hands out the host's application object, starts it through IEntryPoint (Initialize, FinishInitialization: the
// add-in's Startup) and, for each window it opens, loads the add-in's ribbons for that window (LoadRibbons).
// Custom task panes are kept in memory, one per control, title and window; nothing is drawn.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Microsoft.Office.Tools.Ribbon;
using Microsoft.VisualStudio.Tools.Applications.Runtime;

namespace Microsoft.Office.Tools
{
    public class Factory
    {
        private readonly RibbonFactory ribbonFactory = new RibbonFactory();

        public RibbonFactory GetRibbonFactory() => ribbonFactory;

        public CustomTaskPaneCollection CreateCustomTaskPaneCollection(IServiceProvider serviceProvider, object hostItem, string primaryCookie, string identifier, object containerComponent)
            => new CustomTaskPaneCollection();
    }

    public abstract class AddInBase : IEntryPoint
    {
        private IServiceProvider serviceProvider;

        protected AddInBase(Factory factory, IServiceProvider serviceProvider, string primaryCookie, string identifier)
        {
            this.serviceProvider = serviceProvider;
        }

        public event EventHandler Startup;

        public event EventHandler Shutdown;

        protected virtual void Initialize() { }

        protected virtual void FinishInitialization() { }

        protected virtual void OnStartup() => Startup?.Invoke(this, EventArgs.Empty);

        protected virtual void OnShutdown() => Shutdown?.Invoke(this, EventArgs.Empty);

        /// <summary>The host's object of that type (e.g. the Outlook application), from the host's service provider.</summary>
        protected T GetHostItem<T>(Type type, string primaryCookie) => (T)serviceProvider.GetService(type);

        protected virtual IRibbonExtension[] CreateRibbonObjects() => new IRibbonExtension[0];

        void IEntryPoint.Initialize(IServiceProvider hostContext)
        {
            serviceProvider = hostContext ?? serviceProvider;
            Initialize();
        }

        void IEntryPoint.InitializeDataBindings() { }

        void IEntryPoint.FinishInitialization() => FinishInitialization();

        void IEntryPoint.OnShutdown() => OnShutdown();

        /// <summary>
        /// Host side: Office opens a window (an Outlook explorer or inspector) whose ribbon is ribbonId (e.g.
        /// "Microsoft.Outlook.Explorer"); the window gets ribbon objects of its own (those whose RibbonType names
        /// ribbonId), with the window as their Context, and their Load is raised.
        /// </summary>
        public IList<RibbonBase> LoadRibbons(string ribbonId, object window)
        {
            var ribbons = CreateRibbonObjects().OfType<RibbonBase>()
                .Where(ribbon => (ribbon.RibbonType ?? "").Split(',').Select(type => type.Trim()).Contains(ribbonId))
                .ToList();
            foreach (var ribbon in ribbons)
            {
                ribbon.Context = window;
                ribbon.Factory.Loaded.Add(ribbon);
                ribbon.OnLoad();
            }
            return ribbons;
        }
    }

    public class CustomTaskPane
    {
        internal CustomTaskPane(UserControl control, string title, object window)
        {
            Control = control;
            Title = title;
            Window = window;
        }

        public UserControl Control { get; }

        public string Title { get; }

        public object Window { get; }

        public bool Visible { get; set; }
    }

    public class CustomTaskPaneCollection
    {
        private readonly List<CustomTaskPane> panes = new List<CustomTaskPane>();

        public CustomTaskPane Add(UserControl control, string title, object window)
        {
            if (control == null) throw new ArgumentNullException(nameof(control));
            var pane = new CustomTaskPane(control, title, window);
            panes.Add(pane);
            return pane;
        }

        /// <summary>Removes the pane and disposes of its control, as Office does.</summary>
        public bool Remove(CustomTaskPane customTaskPane)
        {
            if (!panes.Remove(customTaskPane)) return false;
            customTaskPane.Visible = false;
            customTaskPane.Control.Dispose();
            return true;
        }
    }
}
