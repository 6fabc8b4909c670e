/*
 * Declares the COM interface for a list that collects ENTxnEventOperation values, one value per
 * Add call.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Interop.QBFC8
{
  [ComImport,Guid("93020479-3363-4A4E-A137-A59D5CACF5C4")]
  public interface IENTxnEventOperationList : IQBBase
  {
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(4)]
    void Add([In] ENTxnEventOperation addValue);
  }
}
