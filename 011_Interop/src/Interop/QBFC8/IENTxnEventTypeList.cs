/*
 * Declares the COM interface for a list that gathers ENTxnEventType values, one value per Add
 * call.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Interop.QBFC8
{
  [ComImport,Guid("93020477-3363-4A4E-A137-A59D5CACF5C4")]
  public interface IENTxnEventTypeList : IQBBase
  {
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(4)]
    void Add([In] ENTxnEventType addValue);
  }
}
