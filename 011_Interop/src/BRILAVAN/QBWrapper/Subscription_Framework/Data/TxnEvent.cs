/*
 * Holds the transaction event types and operations that
 * DataSubscriptionManager.addDataSubscription turns into one transaction entry of a data
 * subscription.
 */
using Interop.QBFC8;

namespace BRILAVAN.QBWrapper.Subscription_Framework.Data
{
    public class TxnEvent : IEventBase
    {
        ENTxnEventType[] txnEventType = null;
        ENTxnEventOperation[] txnEventOperation = null;

        /// <summary>
        /// Keeps both arrays by reference, unchecked. The manager later reads their Length, so they
        /// must be non-null and non-empty by then.
        /// </summary>
        public TxnEvent(ENTxnEventType[] txnEventType, ENTxnEventOperation[] txnEventOperation)
        {
            this.txnEventType = txnEventType;
            this.txnEventOperation = txnEventOperation;
        }

        public ENTxnEventType[] EventType
        {
            get
            {
                return this.txnEventType;
            }
            set
            {
                this.txnEventType = value;
            }
        }
        public ENTxnEventOperation[] EventOperation
        {
            get
            {
                return this.txnEventOperation;
            }
            set
            {
                this.txnEventOperation = value;
            }
        }
    }
}
