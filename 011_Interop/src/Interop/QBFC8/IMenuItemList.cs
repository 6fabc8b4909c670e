/*
 * Provides a COM list of menu items, where each Append call adds an IMenuItem and returns it.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Interop.QBFC8
{
  [ComImport,Guid("93020927-3363-4A4E-A137-A59D5CACF5C4")]
  public interface IMenuItemList : IQBBase
  {
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(6)]
    [return: MarshalAs(UnmanagedType.Interface)]
    IMenuItem Append();
  }
}
