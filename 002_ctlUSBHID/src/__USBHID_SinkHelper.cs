/*
 * Receives the control's CardDataChanged callback and passes it to a single managed delegate. Its
 * cookie records the Advise registration so it can be unregistered later.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace ctlUSBHID
{
    /// <summary>
    /// ClassInterface None means COM sees only the __USBHID interface on this sink.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None), TypeLibType(TypeLibTypeFlags.FHidden)]
    public sealed class __USBHID_SinkHelper : __USBHID
    {
        public __USBHID_CardDataChangedEventHandler m_CardDataChangedDelegate;
        public int m_dwCookie;
        public void CardDataChanged()
        {
            // With no delegate set, the callback does nothing rather than throwing.
            if (m_CardDataChangedDelegate != null)
            {
                m_CardDataChangedDelegate();
            }
        }

        internal __USBHID_SinkHelper()
        {
            this.m_dwCookie = 0;
            this.m_CardDataChangedDelegate = null;
        }
    }
}
