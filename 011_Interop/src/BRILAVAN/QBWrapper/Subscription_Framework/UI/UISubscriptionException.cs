/*
 * Exception carrying a message for UI-subscription errors; the private parameterless constructor
 * forces callers to supply one.
 */
using System;

namespace BRILAVAN.QBWrapper.Subscription_Framework.UI
{
    public class UISubscriptionException : System.Exception
    {
        private UISubscriptionException()
        {
        }

        public UISubscriptionException(string msg)
            : base(msg)
        {
        }
    }
}
