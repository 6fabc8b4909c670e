/*
 * Declares a hidden COM interface that gives both methods and properties for the control. Members
 * are bound by DispId: properties use 0x6803xxxx ids and methods use 0x6003xxxx ids. Each method
 * shown here carries the same DispId as the matching method in _USBHID and USBHIDClass, so a
 * late-bound call by id reaches the same member whichever declaration is used. Each property
 * declares both a getter and a setter under one DispId, and the In marks on the setters mean
 * values only flow into the control through them.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace ctlUSBHID
{
    [ComImport, TypeLibType(TypeLibTypeFlags.FHidden), Guid("7AE96EA2-82EA-4648-A923-B75683C3CB85")]
    public interface USBHID___v0
    {
        /// <summary>
        /// The get and set accessors share DispId 0x68030001; COM tells them apart by the
        /// property-get or property-put flag, not by separate ids.
        /// </summary>
        [DispId(0x68030001)]
        string CardData { [DispId(0x68030001), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)] get; [DispId(0x68030001), MethodImpl(MethodImplOptions.InternalCall)] [param: In, MarshalAs(UnmanagedType.BStr)] set; }

        /// <summary>
        /// The method block keeps the 0x60030002 to 0x60030009 ids in the same order as _USBHID, so
        /// callers built against either interface use identical ids.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030002)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetTrack([In, Out] ref short TrackNum);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030003)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetFName();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030004)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetLName();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030005)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string FindElement([In] short TrackNum, [In, MarshalAs(UnmanagedType.BStr)] string RefChar, [In] short Displacement, [In, MarshalAs(UnmanagedType.BStr)] string NumDigits, [In, Out, Optional, MarshalAs(UnmanagedType.Struct)] ref object DirectionBack);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030006)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetDefSetting([In, Out, MarshalAs(UnmanagedType.BStr)] ref string Key, [In, Optional, MarshalAs(UnmanagedType.Struct)] object strDefault);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030007)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string SaveDefSetting([In, Out, MarshalAs(UnmanagedType.BStr)] ref string Key, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string Setting);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030008)]
        short ClearBuffer();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030009)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string About();

        /// <summary>
        /// PortOpen is marked non-browsable, so object browsers hide it, but it can still be read
        /// and set through DispId 0x68030000.
        /// </summary>
        [DispId(0x68030000)]
        bool PortOpen { [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030000), TypeLibFunc(TypeLibFuncFlags.FNonBrowsable)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030000), TypeLibFunc(TypeLibFuncFlags.FNonBrowsable)] [param: In] set; }

        [DispId(0x6803000f)]
        int MPrintLen { [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6803000f)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6803000f)] [param: In] set; }

        /// <summary>
        /// MPrintData is a VARIANT (object) rather than a string, so its contents can be of any
        /// type the control chooses; callers must check the runtime type before casting.
        /// </summary>
        [DispId(0x6803000e)]
        object MPrintData { [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6803000e)] [return: MarshalAs(UnmanagedType.Struct)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6803000e)] [param: In, MarshalAs(UnmanagedType.Struct)] set; }

        /// <summary>
        /// SequenceNumber, MPrintStatus and MPrintLen take DispIds counting down from 0x6803000d,
        /// and are read and written as 32-bit ints.
        /// </summary>
        [DispId(0x6803000d)]
        int SequenceNumber { [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6803000d)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6803000d)] [param: In] set; }

        [DispId(0x6803000c)]
        int MPrintStatus { [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6803000c)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6803000c)] [param: In] set; }

        [DispId(0x6803000b)]
        string DeviceSerialNum { [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6803000b)] [return: MarshalAs(UnmanagedType.BStr)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6803000b)] [param: In, MarshalAs(UnmanagedType.BStr)] set; }

        [DispId(0x6803000a)]
        string CardEncodeType { [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6803000a)] [return: MarshalAs(UnmanagedType.BStr)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6803000a)] [param: In, MarshalAs(UnmanagedType.BStr)] set; }

        /// <summary>
        /// This method's DispId 0x60030015 sits apart from the 0x6003000x block, and it matches the
        /// id used for it in _USBHID and USBHIDClass.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030015)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string MagnePrintDataHexString();
    }
}
