namespace BRANODEX.IdentityModel
{
    // One exception per OAuth 2.0 error code (RFC 6749 sections 4.1.2.1 and 5.2, RFC 7009); the
    // error handlers throw them with the server's error description as message.

    public class AccessDeniedException : AuthorizationClientException
    {
        public AccessDeniedException(string message) : base(message) { }
    }

    public class InvalidClientException : AuthorizationClientException
    {
        public InvalidClientException(string message) : base(message) { }
    }

    public class InvalidGrantException : AuthorizationClientException
    {
        public InvalidGrantException(string message) : base(message) { }
    }

    public class InvalidRequestException : AuthorizationClientException
    {
        public InvalidRequestException(string message) : base(message) { }
    }

    public class InvalidScopeException : AuthorizationClientException
    {
        public InvalidScopeException(string message) : base(message) { }
    }

    public class ServerErrorException : AuthorizationClientException
    {
        public ServerErrorException(string message) : base(message) { }
    }

    public class TemporaryUnavailableException : AuthorizationClientException
    {
        public TemporaryUnavailableException(string message) : base(message) { }
    }

    public class UnauthorizedClientException : AuthorizationClientException
    {
        public UnauthorizedClientException(string message) : base(message) { }
    }

    public class UnsupportedGrantTypeException : AuthorizationClientException
    {
        public UnsupportedGrantTypeException(string message) : base(message) { }
    }

    public class UnsupportedResponseTypeException : AuthorizationClientException
    {
        public UnsupportedResponseTypeException(string message) : base(message) { }
    }

    public class UnsupportedTokenTypeException : AuthorizationClientException
    {
        public UnsupportedTokenTypeException(string message) : base(message) { }
    }
}
