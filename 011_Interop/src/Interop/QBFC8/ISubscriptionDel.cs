/*
 * Builds a subscription-delete request. The caller sets SubscriberID with a GUID string and
 * SubscriptionType with an ENSubscriptionType value, each through the SetValue of the returned
 * property object.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Interop.QBFC8
{
  [ComImport,Guid("93020407-3363-4A4E-A137-A59D5CACF5C4")]
  public interface ISubscriptionDel : IQBBase
  {
    [DispId(4)]
    IQBGUIDType SubscriberID
    {
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(4)]
      [return: MarshalAs(UnmanagedType.Interface)] get;
    }

    [DispId(5)]
    IQBENSubscriptionTypeType SubscriptionType
    {
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(5)]
      [return: MarshalAs(UnmanagedType.Interface)] get;
    }
  }
}
