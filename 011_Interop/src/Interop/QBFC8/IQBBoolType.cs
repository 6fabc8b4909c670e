/*
 * Wraps a boolean property value as a COM interface, where SetValue passes a bool in through
 * dispatch ID 5 and GetValue returns one.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Interop.QBFC8
{
  [ComImport,Guid("B9448A3C-6DB8-40DA-8D75-EC4EEF66CD47")]
  public interface IQBBoolType : IBasicPropertyType
  {
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(5)]
    void SetValue([In] bool val);

    // Added by the stand-in (stubs/QuickBooks).
    bool GetValue();
  }
}
