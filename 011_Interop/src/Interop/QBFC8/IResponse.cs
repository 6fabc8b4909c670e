/*
 * Exposes one response taken from a reply's response list. StatusCode, StatusSeverity and
 * StatusMessage give that response's status, and Detail returns its result object. Type reports
 * the kind of response.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Interop.QBFC8
{
  [ComImport,Guid("E3AA802E-1DD5-463E-89B6-B0BCA1BA388B")]
  public interface IResponse
  {
    [DispId(1)]
    int StatusCode
    {
      [MethodImpl(MethodImplOptions.InternalCall), DispId(1)] get;
    }

    [DispId(2)]
    string StatusSeverity
    {
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(2)]
      [return: MarshalAs(UnmanagedType.BStr)] get;
    }

    [DispId(3)]
    string StatusMessage
    {
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(3)]
      [return: MarshalAs(UnmanagedType.BStr)] get;
    }

    /// <summary>
    /// Detail is typed as IQBBase, so reaching a more specific result interface takes a cast, which
    /// COM interop carries out as a QueryInterface call.
    /// </summary>
    [DispId(4)]
    IQBBase Detail
    {
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(4)]
      [return: MarshalAs(UnmanagedType.Interface)] get;
    }

    // Added by the stand-in (stubs/QuickBooks).
    IQBENResponseTypeType Type { get; }
  }
}
