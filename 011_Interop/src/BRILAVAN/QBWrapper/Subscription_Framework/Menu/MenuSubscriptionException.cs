/*
 * Message-only exception thrown by the menu subscription manager; its parameterless constructor is
 * private.
 */
using System;

namespace BRILAVAN.QBWrapper.Subscription_Framework.Menu
{
    public class MenuSubscriptionException : Exception
    {
        private MenuSubscriptionException()
        { }

        public MenuSubscriptionException(string msg)
            : base(msg)
        { }
    }
}
