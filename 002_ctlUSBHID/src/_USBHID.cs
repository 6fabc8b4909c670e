/*
 * Declares the control's default method interface as a dual interface. Callers can reach it
 * through the vtable or through IDispatch by the DispIds shown. It holds methods only, no
 * properties, and FNonExtensible means late-bound callers can't add members at run time.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace ctlUSBHID
{
    /// <summary>
    /// FHidden keeps the interface out of browsers; FDispatchable and FDual make it callable
    /// through IDispatch.
    /// </summary>
    [ComImport, TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable), Guid("EDF41875-DD79-4C3B-A238-9B241411D04A")]
    public interface _USBHID
    {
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
        string FindElement([In] short TrackNum, [In, MarshalAs(UnmanagedType.BStr)] string RefChar, [In] short Displacement, [In, MarshalAs(UnmanagedType.BStr)] string NumDigits, [In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object DirectionBack);
        /// <summary>
        /// strDefault is an optional VARIANT passed by value, so only Key, which is by reference,
        /// can come back changed.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030006)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetDefSetting([In, Out, MarshalAs(UnmanagedType.BStr)] ref string Key, [In, Optional, MarshalAs(UnmanagedType.Struct)] object strDefault);
        /// <summary>
        /// Both arguments are in/out BSTRs, so a caller passing literals must use variables to
        /// receive any changed values.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030007)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string SaveDefSetting([In, MarshalAs(UnmanagedType.BStr), Out] ref string Key, [MarshalAs(UnmanagedType.BStr), In, Out] ref string Setting);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030008)]
        short ClearBuffer();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030009)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string About();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030015)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string MagnePrintDataHexString();
    }
}
