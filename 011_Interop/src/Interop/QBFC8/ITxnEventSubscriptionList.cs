/*
 * Provides a COM list of transaction-event subscriptions, where each Append call adds an
 * ITxnEventSubscription and returns it.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Interop.QBFC8
{
  [ComImport,Guid("93020912-3363-4A4E-A137-A59D5CACF5C4")]
  public interface ITxnEventSubscriptionList : IQBBase
  {
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(6)]
    [return: MarshalAs(UnmanagedType.Interface)]
    ITxnEventSubscription Append();
  }
}
