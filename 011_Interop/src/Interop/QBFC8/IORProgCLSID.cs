/*
 * Identifies a COM component through two properties: ProgID takes a string and CLSID takes a GUID
 * written as a string. Each is set through its own SetValue.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Interop.QBFC8
{
  [ComImport,Guid("93020299-3363-4A4E-A137-A59D5CACF5C4")]
  public interface IORProgCLSID : IQBBase
  {
    [DispId(4)]
    IQBStringType ProgID
    {
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(4)]
      [return: MarshalAs(UnmanagedType.Interface)] get;
    }

    [DispId(5)]
    IQBGUIDType CLSID
    {
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(5)]
      [return: MarshalAs(UnmanagedType.Interface)] get;
    }
  }
}
