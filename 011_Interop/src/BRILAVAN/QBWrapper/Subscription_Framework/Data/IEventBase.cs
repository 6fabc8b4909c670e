namespace BRILAVAN.QBWrapper.Subscription_Framework.Data
{
    /// <summary>
    /// What DataSubscriptionManager.addDataSubscription takes: a ListEvent or a TxnEvent.
    /// </summary>
    public interface IEventBase
    {
    }
}
