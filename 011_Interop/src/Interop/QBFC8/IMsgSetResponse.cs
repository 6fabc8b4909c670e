/*
 * Wraps the reply to a request message set. ResponseList gives the individual responses to read by
 * index, and ToXMLString returns the whole reply as an XML string.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Interop.QBFC8
{
  [ComImport,Guid("401492AC-3830-45C1-B78A-F2F1EB3ACDDB")]
  public interface IMsgSetResponse
  {
    [DispId(2)]
    IResponseList ResponseList
    {
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(2)]
      [return: MarshalAs(UnmanagedType.Interface)] get;
    }

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(3)]
    [return: MarshalAs(UnmanagedType.BStr)]
    string ToXMLString();
  }
}
