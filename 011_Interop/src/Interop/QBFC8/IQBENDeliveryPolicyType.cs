/*
 * Wraps a property holding an ENDeliveryPolicy value, reached through
 * IUIEventSubscriptionAdd.DeliveryPolicy and set with SetValue.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Interop.QBFC8
{
  [ComImport,Guid("93020469-3363-4A4E-A137-A59D5CACF5C4")]
  public interface IQBENDeliveryPolicyType : IBasicPropertyType
  {
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(5)]
    void SetValue([In] ENDeliveryPolicy val);
  }
}
