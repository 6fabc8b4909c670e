/*
 * Builds a request to add a UI-extension subscription. SubscriberID takes a GUID string, and
 * COMCallbackInfo returns the callback object to fill. MenuExtensionSubscription leads through
 * AddToMenu and ORMenuSubmenu to the menu entries being added.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Interop.QBFC8
{
  [ComImport,Guid("93020762-3363-4A4E-A137-A59D5CACF5C4")]
  public interface IUIExtensionSubscriptionAdd : IQBBase
  {
    [DispId(4)]
    IQBGUIDType SubscriberID
    {
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(4)]
      [return: MarshalAs(UnmanagedType.Interface)] get;
    }

    [DispId(5)]
    ICOMCallbackInfo COMCallbackInfo
    {
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(5)]
      [return: MarshalAs(UnmanagedType.Interface)] get;
    }

    [DispId(6)]
    IMenuExtensionSubscription MenuExtensionSubscription
    {
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(6)]
      [return: MarshalAs(UnmanagedType.Interface)] get;
    }
  }
}
