/*
 * Provides a COM list of list-event subscriptions, where each Append call creates a new
 * IListEventSubscription and returns it for filling in.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Interop.QBFC8
{
  [ComImport,Guid("93020911-3363-4A4E-A137-A59D5CACF5C4")]
  public interface IListEventSubscriptionList : IQBBase
  {
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(6)]
    [return: MarshalAs(UnmanagedType.Interface)]
    IListEventSubscription Append();
  }
}
