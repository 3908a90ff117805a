using System;
using System.Collections.Generic;
using System.Runtime.Remoting.Messaging;
using System.Runtime.Remoting.Proxies;
using BRANODEX.IdentityModel;

namespace BRANODEX.Tests.Online
{
    /// <summary>
    /// A user who is signed in already (the sign-in window can't run here): Login answers every scope
    /// with the access token "token-1" of the authority "sts.example" for the client "app"; any other
    /// call of the client fails the test.
    /// </summary>
    public sealed class SignedIn : RealProxy
    {
        public readonly List<string> Scopes = new List<string>();

        public SignedIn() : base(typeof(IAuthorizationClient)) { }

        public IAuthorizationClient Client => (IAuthorizationClient)GetTransparentProxy();

        public override System.Runtime.Remoting.Messaging.IMessage Invoke(System.Runtime.Remoting.Messaging.IMessage message)
        {
            var call = (IMethodCallMessage)message;
            if (call.MethodName != nameof(IAuthorizationClient.Login)) throw new NotSupportedException(call.MethodName);
            Scopes.Add((string)call.Args[0]);
            var token = new AccessToken { Authority = "sts.example", ClientId = "app", Scope = (string)call.Args[0], Value = "token-1" };
            return new ReturnMessage(token, null, 0, call.LogicalCallContext, call);
        }
    }
}
