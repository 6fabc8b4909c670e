/*
 * Exposes a host reply through a COM interface whose SupportedQBXMLVersionList getter returns the
 * supported version strings as a string list.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Interop.QBFC8
{
  [ComImport,Guid("93020881-3363-4A4E-A137-A59D5CACF5C4")]
  public interface IHostRet : IQBBase
  {
    [DispId(8)]
    IBSTRList SupportedQBXMLVersionList
    {
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(8)]
      [return: MarshalAs(UnmanagedType.Interface)] get;
    }
  }
}
