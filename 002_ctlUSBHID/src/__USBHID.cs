/*
 * Declares the control's event source interface, called through IDispatch, and the delegate type
 * that managed subscribers hand in.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace ctlUSBHID
{
    [ComImport, InterfaceType(ComInterfaceType.InterfaceIsIDispatch), Guid("1EB255BE-490F-4983-B43D-B440E9D66963"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface __USBHID
    {
        // Methods
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(1)]
        void CardDataChanged();
    }

    /// <summary>
    /// ComVisible(false) keeps the delegate type from being exposed to COM.
    /// </summary>
    [ComVisible(false)]
    public delegate void __USBHID_CardDataChangedEventHandler();
}
