/*
 * Wraps a property holding an ENSubscriptionType value, exposed by
 * ISubscriptionDel.SubscriptionType and set with SetValue.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Interop.QBFC8
{
  [ComImport,Guid("93020408-3363-4A4E-A137-A59D5CACF5C4")]
  public interface IQBENSubscriptionTypeType : IBasicPropertyType
  {
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(5)]
    void SetValue([In] ENSubscriptionType val);
  }
}
