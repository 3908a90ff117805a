/*
 * Maps a connector context to the factory that creates its connector. It switches on the context's
 * numeric FinancialDataFormatId, compared against PmConnectors values. Each supported id returns a
 * new factory bound to the same context. A null context throws ArgumentNullException, and an id
 * with no case throws NotSupportedException that names the id. King, Afas and SnelstartWindows
 * have no case here, so their ids take the throwing branch.
 */
using System;
using BRANODEX.Connect.Twinfield;
using BRANODEX.Connect.ExactOnline;
using BRANODEX.Connect.Minox;
using BRANODEX.Connect.SnelStartOnline;
using BRANODEX.Connect.EBoekhouden;
using BRANODEX.Connect.Yuki;
using BRANODEX.Connect.IMuisOnline;
using BRANODEX.Connect.Asperion;
using BRANODEX.Connect.Visma;
using BRANODEX.Connect.Multivers;

namespace BRANODEX.Connect.AppLogic
{
    public static class ConnectorFactoryProvider
    {
        public static ConnectorFactory GetFactory(IConnectorContext context)
        {
            if (context == null)
            {
                throw new ArgumentNullException("context");
            }

            // Matching is on the integer value, so any enum name sharing one of these values
            // selects the same factory.
            switch (context.FinancialDataFormatId)
            {
                case (int)PmConnectors.Multivers:
                    return new MultiversConnectorFactory(context);
                case (int)PmConnectors.VismaEAccounting:
                    return new VismaConnectorFactory(context);
                case (int)PmConnectors.Asperion:
                    return new AsperionConnectorFactory(context);
                case (int)PmConnectors.IMuisOnline:
                    return new IMuisOnlineConnectorFactory(context);
                case (int)PmConnectors.Yuki:
                    return new YukiConnectorFactory(context);
                case (int)PmConnectors.EBoekhouden:
                    return new EBoekhoudenConnectorFactory(context);
                case (int)PmConnectors.SnelStartOnline:
                    return new SnelStartOnlineConnectorFactory(context);
                case (int)PmConnectors.Minox:
                    return new MinoxConnectorFactory(context);
                case (int)PmConnectors.ExactOnline:
                    return new ExactOnlineConnectorFactory(context);
                case (int)PmConnectors.Twinfield:
                    return new TwinfieldConnectorFactory(context);
                default:
                    {
                        var message = string.Format(
                            "Financial Data Format Not Supported: {0}",
                            context.FinancialDataFormatId);
                        // Example: a context whose FinancialDataFormatId is the King value throws
                        // with the message "Financial Data Format Not Supported:" followed by that
                        // number.
                        throw new NotSupportedException(message);
                    }
            }
        }
    }
}
