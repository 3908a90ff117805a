using System;
using System.Windows;

namespace BRANODEX.Connect
{
    /// <summary>
    /// Base class for creation of vendor specific connectors.
    /// </summary>
    public abstract class ConnectorFactory
    {
        /// <summary>
        /// Every connector needs a context, and a null context throws at construction.
        /// </summary>
        protected ConnectorFactory(IConnectorContext context)
        {
            Context = context ?? throw new ArgumentNullException(nameof(context));
        }

        protected IConnectorContext Context { get; }

        /// <summary>
        /// Creates the connector.
        /// </summary>
        public abstract IPMConnector CreateConnector();

        /// <summary>
        /// Shows the connector's settings dialog, owned by the given window.
        /// </summary>
        public abstract void DisplaySettings(Window owner);
    }
}
