/*
 * Declares the COM interface for a list of ENVisibleIfNot values, where each Add call appends one
 * value.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Interop.QBFC8
{
  [ComImport,Guid("93020655-3363-4A4E-A137-A59D5CACF5C4")]
  public interface IENVisibleIfNotList : IQBBase
  {
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(4)]
    void Add([In] ENVisibleIfNot addValue);
  }
}
