/*
 * Lists the responses in a reply: Count gives how many there are, and GetAt returns one IResponse
 * by its index.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Interop.QBFC8
{
  [ComImport,Guid("DE943139-29E0-45BC-8170-9F8C406B4AEF")]
  public interface IResponseList
  {
    [DispId(2)]
    int Count
    {
      [MethodImpl(MethodImplOptions.InternalCall), DispId(2)] get;
    }

    [DispId(3)]
    [return: MarshalAs(UnmanagedType.Interface)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    IResponse GetAt(int index);
  }
}
