/*
 * Declares the COM interface for a list of ENVisibleIf values, where each Add call appends one
 * value.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Interop.QBFC8
{
  [ComImport,Guid("93020653-3363-4A4E-A137-A59D5CACF5C4")]
  public interface IENVisibleIfList : IQBBase
  {
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(4)]
    void Add([In] ENVisibleIf addValue);
  }
}
