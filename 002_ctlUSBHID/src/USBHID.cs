using System;
using System.Runtime.InteropServices;

namespace ctlUSBHID
{
    /// <summary>
    /// The control's coclass interface (default interface _USBHID plus its card events), as the
    /// type library names it.
    /// </summary>
    [ComImport, Guid("EDF41875-DD79-4C3B-A238-9B241411D04A"), CoClass(typeof(USBHIDClass))]
    public interface USBHID : _USBHID, __USBHID_Event
    {
    }

    /// <summary>
    /// The card events of the control (source interface __USBHID), served through
    /// __USBHID_EventProvider.
    /// </summary>
    [ComEventInterface(typeof(__USBHID), typeof(__USBHID_EventProvider)), ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public interface __USBHID_Event
    {
        event __USBHID_CardDataChangedEventHandler CardDataChanged;
    }

    internal sealed partial class __USBHID_EventProvider
    {
        event __USBHID_CardDataChangedEventHandler __USBHID_Event.CardDataChanged
        {
            add { add_CardDataChanged(value); }
            remove { remove_CardDataChanged(value); }
        }

        /// <summary>
        /// Releases every sink and the connection point (Dispose calls it).
        /// </summary>
        private void Finalize()
        {
            lock (this)
            {
                if (m_ConnectionPoint == null) return;
                foreach (__USBHID_SinkHelper helper in m_aEventSinkHelpers)
                    m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                Marshal.ReleaseComObject(m_ConnectionPoint);
                m_ConnectionPoint = null;
                m_aEventSinkHelpers = null;
            }
        }
    }
}
