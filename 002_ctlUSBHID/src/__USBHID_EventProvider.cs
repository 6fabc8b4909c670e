/*
 * Joins managed CardDataChanged subscriptions to the control's connection point. The first add
 * looks up the connection point from the container given to the constructor. Each handler gets its
 * own sink helper registered with Advise, and each helper's cookie is kept in a list. Remove finds
 * the first helper holding an equal delegate, calls Unadvise with its cookie, and releases the
 * connection point when the last one goes.
 */
using System;
using System.Collections;
using System.Diagnostics.CodeAnalysis;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;

namespace ctlUSBHID
{
    internal sealed partial class __USBHID_EventProvider : __USBHID_Event, IDisposable
    {
        private IConnectionPointContainer m_ConnectionPointContainer;
        /// <summary>
        /// Holds one __USBHID_SinkHelper per subscription; it stays null until the first add and is
        /// reset to null once the final subscription is removed.
        /// </summary>
        private ArrayList m_aEventSinkHelpers;
        private IConnectionPoint m_ConnectionPoint;
        private void Init()
        {
            IConnectionPoint ppCP = null;
            // The connection point is looked up by the interface id built from these bytes.
            Guid riid = new Guid(new byte[] { 190, 0x55, 0xb2, 30, 15, 0x49, 0x83, 0x49, 180, 0x3d, 180, 0x40, 0xe9, 0xd6, 0x69, 0x63 });
            m_ConnectionPointContainer.FindConnectionPoint(ref riid, out ppCP);
            m_ConnectionPoint = (IConnectionPoint)ppCP;
            m_aEventSinkHelpers = new ArrayList();
        }

        public void add_CardDataChanged(__USBHID_CardDataChangedEventHandler h)
        {
            // The lock serializes lazy initialization and list changes across threads adding or
            // removing handlers.
            lock (this)
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                // Adding the same delegate twice makes two helpers and two Advise registrations,
                // so that handler runs twice per event until it is removed twice.
                __USBHID_SinkHelper pUnkSink = new __USBHID_SinkHelper();
                int pdwCookie = 0;
                // Advise runs before the delegate is stored; an event arriving in between finds a
                // null delegate and is ignored by the helper.
                this.m_ConnectionPoint.Advise(pUnkSink, out pdwCookie);
                pUnkSink.m_dwCookie = pdwCookie;
                pUnkSink.m_CardDataChangedDelegate = h;
                this.m_aEventSinkHelpers.Add(pUnkSink);
            }
        }

        public __USBHID_EventProvider(object pContainer)
        {
            this.m_ConnectionPointContainer = (IConnectionPointContainer)pContainer;
        }

        public void Dispose()
        {
            this.Finalize();
            GC.SuppressFinalize(this);
        }

        public void remove_CardDataChanged(__USBHID_CardDataChangedEventHandler h)
        {
            lock (this)
            {
                // With nothing subscribed the list is null, so removing a handler is a no-op; a
                // handler that was never added is also silently ignored.
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if (0 < count)
                    {
                        do
                        {
                            __USBHID_SinkHelper helper = (__USBHID_SinkHelper)this.m_aEventSinkHelpers[index];
                            if ((helper.m_CardDataChangedDelegate != null) && helper.m_CardDataChangedDelegate.Equals(h))
                            {
                                // The loop breaks right after RemoveAt, so only the first matching
                                // helper is removed and the shifted indexes are never read.
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                // count was taken before RemoveAt, so count of 1 means the list is
                                // now empty; e.g. with one subscriber, count=1 releases the
                                // connection point and the next add will call Init again.
                                if (count <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            index++;
                        }
                        while (index < count);
                    }
                }
            }
        }
    }
}
