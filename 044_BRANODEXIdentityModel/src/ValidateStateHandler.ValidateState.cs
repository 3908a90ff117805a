using System;

namespace BRANODEX.IdentityModel
{
    public partial class ValidateStateHandler
    {
        /// <summary>
        /// A request that sent a state must get the same state back; requests without one (the
        /// back-channel calls) are not checked.
        /// </summary>
        private static void ValidateState(IContext context)
        {
            if (context == null)
            {
                throw new ArgumentNullException(nameof(context));
            }

            if (context.Request == null || context.Response == null || context.Request.HasState() == false)
            {
                return;
            }

            if (context.Response.HasEqualStateAs(context.Request) == false)
            {
                throw new AuthorizationClientException("Invalid State");
            }
        }
    }
}
