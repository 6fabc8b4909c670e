/*
 * Describes one menu item as its display text, its event tag and four arrays of show and enable
 * conditions drawn from QBFC8 enumerations. The text and tag are fixed at construction, while the
 * condition arrays can be replaced at any time.
 */
using System;
using Interop.QBFC8;

namespace BRILAVAN.QBWrapper.Subscription_Framework.Menu
{
    public class MenuItemType : IMenuBuilder
    {
        private string _menuText;
        private string _eventTag;
        /// <summary>
        /// Each condition array starts empty, so a reader gets zero conditions rather than null
        /// until a setter replaces it.
        /// </summary>
        private ENVisibleIf[] _visibleIf = new ENVisibleIf[]{};
        private ENVisibleIfNot[] _visibleIfNot = new ENVisibleIfNot[]{};
        private ENEnabledIf[] _enableIf = new ENEnabledIf[]{};
        private ENEnabledIfNot[] _enableIfNot = new ENEnabledIfNot[]{};

        /// <summary>
        /// Being private, this constructor leaves the public one as the only way to create an item,
        /// so its text and tag checks cannot be skipped.
        /// </summary>
        private MenuItemType()
        {
        }

        public MenuItemType(string menuText, string eventTag)
        {
            // A zero-length text or tag throws here, before either field is set.
            if(menuText.Length == 0) throw new Exception("Error: MenuText must be provided!");
            if(eventTag.Length == 0) throw new Exception("Error: An EventTag must be provided!");
            _menuText = menuText;
            _eventTag = eventTag;
        }

        public string MenuText
        {
            get { return _menuText; }
        }

        public string EventTag
        {
            get { return _eventTag; }
        }

        public ENVisibleIf[] VisibleIf
        {
            get { return _visibleIf; }
            // The caller's array reference is stored as given, so later edits to that array show
            // through this property.
            set { _visibleIf = value; }
        }

        public ENVisibleIfNot[] VisibleIfNot
        {
            get { return _visibleIfNot; }
            set { _visibleIfNot = value; }
        }

        public ENEnabledIf[] EnabledIf
        {
            get { return _enableIf; }
            set { _enableIf = value; }
        }

        public ENEnabledIfNot[] EnabledIfNot
        {
            get { return _enableIfNot; }
            set { _enableIfNot = value; }
        }
    }
}
