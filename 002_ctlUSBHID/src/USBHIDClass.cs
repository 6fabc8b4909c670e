/*
 * Wraps a COM control so managed code can use it. Constructing USBHIDClass creates the COM object
 * registered under its Guid. Each extern method has no managed body: the runtime forwards the call
 * to that object under the DispId shown. Strings cross as BSTRs, and optional or loosely typed
 * arguments cross as VARIANTs. The CardDataChanged event is fed by the __USBHID source interface
 * named in ComSourceInterfaces.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace ctlUSBHID
{
    [ComImport, ClassInterface(ClassInterfaceType.None), ComSourceInterfaces("ctlUSBHID.__USBHID\0\0"), TypeLibType(TypeLibTypeFlags.FControl), Guid("22571E97-956A-4CDD-AF8D-AE9C26597683")]
    public class USBHIDClass : _USBHID, ctlUSBHID.USBHID, __USBHID_Event
    {
        // Events
        public virtual extern event __USBHID_CardDataChangedEventHandler CardDataChanged;

        // Methods
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030009)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string About();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030008)]
        public virtual extern short ClearBuffer();
        [DispId(0x60030005), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string FindElement([In] short TrackNum, [In, MarshalAs(UnmanagedType.BStr)] string RefChar, [In] short Displacement, [In, MarshalAs(UnmanagedType.BStr)] string NumDigits, [In, Optional, Out, MarshalAs(UnmanagedType.Struct)] ref object DirectionBack);
        [DispId(0x60030006), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string GetDefSetting([In, Out, MarshalAs(UnmanagedType.BStr)] ref string Key, [In, MarshalAs(UnmanagedType.Struct), Optional] object strDefault);
        [DispId(0x60030003), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string GetFName();
        [DispId(0x60030004), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string GetLName();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030002)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string GetTrack([In, Out] ref short TrackNum);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030015)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string MagnePrintDataHexString();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030007)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string SaveDefSetting([In, Out, MarshalAs(UnmanagedType.BStr)] ref string Key, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string Setting);
    }
}
