/*
 * Builds a request to add a UI-event subscription. The caller sets SubscriberID as a GUID string,
 * fills the callback object returned by COMCallbackInfo, sets DeliveryPolicy, and fills
 * CompanyFileEventSubscription with the events wanted.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Interop.QBFC8
{
  [ComImport,Guid("93020468-3363-4A4E-A137-A59D5CACF5C4")]
  public interface IUIEventSubscriptionAdd : IQBBase
  {
    [DispId(4)]
    IQBGUIDType SubscriberID
    {
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(4)]
      [return: MarshalAs(UnmanagedType.Interface)] get;
    }

    /// <summary>
    /// Every property here has only a getter returning a COM interface pointer, so the caller
    /// changes the returned object in place instead of assigning a value.
    /// </summary>
    [DispId(5)]
    ICOMCallbackInfo COMCallbackInfo
    {
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(5)]
      [return: MarshalAs(UnmanagedType.Interface)] get;
    }

    [DispId(6)]
    IQBENDeliveryPolicyType DeliveryPolicy
    {
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(6)]
      [return: MarshalAs(UnmanagedType.Interface)] get;
    }

    [DispId(7)]
    ICompanyFileEventSubscription CompanyFileEventSubscription
    {
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(7)]
      [return: MarshalAs(UnmanagedType.Interface)] get;
    }
  }
}
