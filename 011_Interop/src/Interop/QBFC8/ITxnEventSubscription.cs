/*
 * Describes a transaction-event subscription through a COM interface. TxnEventTypeList and
 * TxnEventOperationList are lists the caller fills through Add calls, naming which transaction
 * event types and operations to subscribe to.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Interop.QBFC8
{
  [ComImport,Guid("93020475-3363-4A4E-A137-A59D5CACF5C4")]
  public interface ITxnEventSubscription : IQBBase
  {
    [DispId(4)]
    IENTxnEventTypeList TxnEventTypeList
    {
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(4)]
      [return: MarshalAs(UnmanagedType.Interface)] get;
    }

    [DispId(5)]
    IENTxnEventOperationList TxnEventOperationList
    {
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(5)]
      [return: MarshalAs(UnmanagedType.Interface)] get;
    }
  }
}
