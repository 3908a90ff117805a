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
    /// <summary>
    /// Maps a context's FinancialDataFormatId to the factory of one online package.
    /// </summary>
    public static class ConnectorFactoryProvider
    {
        public static ConnectorFactory GetFactory(IConnectorContext context)
        {
            if (context == null)
            {
                throw new ArgumentNullException("context");
            }

            // The ids are negative and fixed here; -5 and anything past -14 are not mapped and
            // throw below. They must agree with the ids the context carries.
            switch (context.FinancialDataFormatId)
            {
                case -14:
                    return new MultiversConnectorFactory(context);
                case -13:
                    return new VismaConnectorFactory(context);
                case -12:
                    return new AsperionConnectorFactory(context);
                case -11:
                    return new IMuisOnlineConnectorFactory(context);
                case -10:
                    return new YukiConnectorFactory(context);
                case -9:
                    return new EBoekhoudenConnectorFactory(context);
                case -8:
                    return new SnelStartOnlineConnectorFactory(context);
                case -7:
                    return new MinoxConnectorFactory(context);
                case -6:
                    return new ExactOnlineConnectorFactory(context);
                case -4:
                    return new TwinfieldConnectorFactory(context);
                default:
                    {
                        var message = string.Format(
                            "Financial Data Format Not Supported: {0}",
                            context.FinancialDataFormatId);
                        throw new NotSupportedException(message);
                    }
            }
        }
    }
}
