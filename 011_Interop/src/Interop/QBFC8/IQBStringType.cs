/*
 * Wraps a string property: SetValue passes the text to COM as a BSTR, and GetValue returns it as a
 * managed string.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Interop.QBFC8
{
  [ComImport,Guid("5A57D0C7-5B05-42AD-97D1-982D07DCF42E")]
  public interface IQBStringType : IBasicPropertyType
  {
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(5)]
    void SetValue([In,MarshalAs(UnmanagedType.BStr)] string val);

    // Added by the stand-in (stubs/QuickBooks).
    string GetValue();
  }
}
