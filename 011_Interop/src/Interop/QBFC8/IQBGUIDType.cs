/*
 * Wraps a GUID property whose SetValue takes the GUID as a string, which is marshaled to COM as a
 * BSTR.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Interop.QBFC8
{
  [ComImport,Guid("D85BB10E-BBE7-468D-A207-906C67605615")]
  public interface IQBGUIDType : IBasicPropertyType
  {
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(5)]
    void SetValue([In,MarshalAs(UnmanagedType.BStr)] string val);
  }
}
