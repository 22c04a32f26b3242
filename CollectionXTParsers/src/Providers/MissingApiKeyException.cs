using System;

namespace CollectionXT.Parsers.Providers
{
    /// <summary>Thrown when a provider needs a key the user has not given (or the service refused it).</summary>
    public class MissingApiKeyException : Exception
    {
        public MissingApiKeyException(GameProviders provider, string message = null)
            : base(message ?? "Missing API key for " + provider)
        {
            Provider = provider;
        }

        public GameProviders Provider { get; }
    }
}
