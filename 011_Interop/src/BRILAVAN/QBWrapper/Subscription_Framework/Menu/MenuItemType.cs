/*
 * Describes one menu entry: its text, its event tag and four lists of visibility and enabled
 * conditions. MenuSubscriptionManager.addMenuItem copies all of these into a menu request, either
 * directly or as a child item of a SubMenuType. Conditions can be replaced wholesale through the
 * properties or appended one at a time through addAdditionalCommand.
 */
using System;

using Interop.QBFC8;

namespace BRILAVAN.QBWrapper.Subscription_Framework.Menu
{
    public class MenuItemType : IMenuBuilder
    {
        String _menuText;
        String _eventTag;
        /// <summary>
        /// All four condition arrays start empty rather than null, so the copy loops in addMenuItem
        /// run zero times for an item with no conditions. Those loops and addAdditionalCommand read
        /// Length, so the arrays must stay non-null.
        /// </summary>
        ENVisibleIf[] _visibleIf = new ENVisibleIf[0];
        ENVisibleIfNot[] _visibleIfNot = new ENVisibleIfNot[0];
        ENEnabledIf[] _enableIf = new ENEnabledIf[0];
        ENEnabledIfNot[] _enableIfNot = new ENEnabledIfNot[0];

        /// <summary>
        /// Neither value is checked here; both are written to the request exactly as given.
        /// </summary>
        public MenuItemType(String menuText, String eventTag)
        {
            this._eventTag = eventTag;
            this._menuText = menuText;
        }
        public ENVisibleIf[] VisibleIf
        {
            get
            {
                return this._visibleIf;
            }
            set
            {
                this._visibleIf = value;
            }
        }
        public ENVisibleIfNot[] VisibleIfNot
        {
            get
            {
                return this._visibleIfNot;
            }
            set
            {
                this._visibleIfNot = value;
            }
        }
        public ENEnabledIf[] EnabledIf
        {
            get
            {
                return this._enableIf;
            }
            set
            {
                this._enableIf = value;
            }
        }
        public ENEnabledIfNot[] EnabledIfNot
        {
            get
            {
                return this._enableIfNot;
            }
            set
            {
                this._enableIfNot = value;
            }
        }

        public String MenuText
        {
            get
            {
                return this._menuText;
            }
            set
            {
                this._menuText = value;
            }
        }
        public String EventTag
        {
            get
            {
                return this._eventTag;
            }
            set
            {
                this._eventTag = value;
            }
        }

        /// <summary>
        /// Each overload grows its array by one. The old elements are copied into a new array one
        /// longer, and the new value goes last: for example, a two-element VisibleIf list becomes
        /// three, with newCmd at index 2. The enum type of the argument picks the overload. An
        /// array obtained earlier from a getter does not see the addition, because the field now
        /// points to the new array.
        /// </summary>
        public void addAdditionalCommand(ENVisibleIf newCmd)
        {
            ENVisibleIf[] temp = new ENVisibleIf[this._visibleIf.Length + 1];
            Array.Copy(this._visibleIf, temp, this._visibleIf.Length);
            temp[temp.Length - 1] = newCmd;
            this._visibleIf = temp;
        }
        public void addAdditionalCommand(ENVisibleIfNot newCmd)
        {
            ENVisibleIfNot[] temp = new ENVisibleIfNot[this._visibleIfNot.Length + 1];
            Array.Copy(this._visibleIfNot, temp, this._visibleIfNot.Length);
            temp[temp.Length - 1] = newCmd;
            this._visibleIfNot = temp;
        }
        public void addAdditionalCommand(ENEnabledIf newCmd)
        {
            ENEnabledIf[] temp = new ENEnabledIf[this._enableIf.Length + 1];
            Array.Copy(this._enableIf, temp, this._enableIf.Length);
            temp[temp.Length - 1] = newCmd;
            this._enableIf = temp;
        }
        public void addAdditionalCommand(ENEnabledIfNot newCmd)
        {
            ENEnabledIfNot[] temp = new ENEnabledIfNot[this._enableIfNot.Length + 1];
            Array.Copy(this._enableIfNot, temp, this._enableIfNot.Length);
            temp[temp.Length - 1] = newCmd;
            this._enableIfNot = temp;
        }
    }
}
