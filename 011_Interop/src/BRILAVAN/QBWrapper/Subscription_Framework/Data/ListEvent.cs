/*
 * Holds the list event types and operations that DataSubscriptionManager.addDataSubscription turns
 * into one list event entry of a data subscription.
 */
using Interop.QBFC8;

namespace BRILAVAN.QBWrapper.Subscription_Framework.Data
{
    public class ListEvent : IEventBase
    {
        ENListEventType[] listEventType = null;
        ENListEventOperation[] listEventOperation = null;

        /// <summary>
        /// Stores both arrays by reference, without copying or null checks. The manager later reads
        /// their Length and rejects empty arrays.
        /// </summary>
        public ListEvent(ENListEventType[] listEventType, ENListEventOperation[] listEventOperation)
        {
            this.listEventType = listEventType;
            this.listEventOperation = listEventOperation;
        }

        public ENListEventType[] EventType
        {
            get
            {
                return this.listEventType;
            }
            set
            {
                this.listEventType = value;
            }
        }
        public ENListEventOperation[] EventOperation
        {
            get
            {
                return this.listEventOperation;
            }
            set
            {
                this.listEventOperation = value;
            }
        }
    }
}
