/*
 * Wraps the reply to a subscription message set, with ResponseList for reading each response and
 * ToXMLString for the reply as XML. Its dispatch IDs differ from those of IMsgSetResponse.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Interop.QBFC8
{
  [ComImport,Guid("769324F1-7641-4D20-B11A-AC3D9E102AFE")]
  public interface ISubscriptionMsgSetResponse
  {
    [DispId(1)]
    IResponseList ResponseList
    {
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(1)]
      [return: MarshalAs(UnmanagedType.Interface)] get;
    }

    [DispId(2)]
    [return: MarshalAs(UnmanagedType.BStr)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    string ToXMLString();
  }
}
