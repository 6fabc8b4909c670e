namespace BRILAVAN.QBWrapper.Subscription_Framework.Menu
{
    /// <summary>
    /// What MenuSubscriptionManager.addMenuItem takes: a single MenuItemType or a SubMenuType.
    /// </summary>
    public interface IMenuBuilder
    {
    }
}
