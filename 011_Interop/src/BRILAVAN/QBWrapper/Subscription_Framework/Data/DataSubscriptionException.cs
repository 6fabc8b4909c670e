/*
 * Message-only exception thrown by the data subscription manager; its parameterless constructor is
 * private.
 */
using System;

namespace BRILAVAN.QBWrapper.Subscription_Framework.Data
{
    public class DataSubscriptionException : Exception
    {
        private DataSubscriptionException()
        { }

        public DataSubscriptionException(string msg)
            : base(msg)
        { }
    }
}
