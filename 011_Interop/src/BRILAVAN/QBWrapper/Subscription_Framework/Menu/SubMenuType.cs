/*
 * Describes a submenu: four condition lists for the submenu itself, plus the MenuItemType entries
 * that MenuSubscriptionManager.addMenuItem appends beneath it in array order.
 */
using System;

using Interop.QBFC8;

namespace BRILAVAN.QBWrapper.Subscription_Framework.Menu
{
    public class SubMenuType : IMenuBuilder
    {
        /// <summary>
        /// The condition arrays start empty, so the copy loops in addMenuItem run zero times when
        /// no conditions are set.
        /// </summary>
        ENVisibleIf[] _visibleIf = new ENVisibleIf[0];
        ENVisibleIfNot[] _visibleIfNot = new ENVisibleIfNot[0];
        ENEnabledIf[] _enableIf = new ENEnabledIf[0];
        ENEnabledIfNot[] _enableIfNot = new ENEnabledIfNot[0];
        MenuItemType[] _menuItems = new MenuItemType[0];

        SubMenuType()
        { }
        /// <summary>
        /// Only a null array is rejected. The array is kept by reference and MenuItems has no
        /// setter, so the items can change only through the array itself.
        /// </summary>
        public SubMenuType(MenuItemType[] menuItems)
        {
            if (menuItems == null)
                throw new Exception("Error: you must have at least one MenuItem");

            this._menuItems = menuItems;
        }

        public ENVisibleIf[] VisibleIf
        {
            get { return this._visibleIf; }
            set { this._visibleIf = value; }
        }
        public ENVisibleIfNot[] VisibleIfNot
        {
            get { return this._visibleIfNot; }
            set { this._visibleIfNot = value; }
        }
        public ENEnabledIf[] EnabledIf
        {
            get { return this._enableIf; }
            set { this._enableIf = value; }
        }
        public ENEnabledIfNot[] EnabledIfNot
        {
            get { return this._enableIfNot; }
            set { this._enableIfNot = value; }
        }
        public MenuItemType[] MenuItems
        {
            get { return this._menuItems; }
        }
    }
}
