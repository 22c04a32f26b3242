/*
 * A plain exception type that adds no data or behaviour beyond the standard constructors of its
 * base class.
 */
using System;

namespace CollectionXT.Parsers.XboxApi.Exception
{
    public class FreshLoginRequiredException : System.Exception
    {
        public FreshLoginRequiredException()
        {
        }

        public FreshLoginRequiredException(string message)
            : base(message)
        {
        }

        /// <summary>
        /// Wraps an underlying failure as InnerException, keeping its original stack trace.
        /// </summary>
        public FreshLoginRequiredException(string message, System.Exception inner)
            : base(message, inner)
        {
        }
    }
}
