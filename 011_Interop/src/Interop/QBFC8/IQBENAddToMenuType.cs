/*
 * Wraps a property holding an ENAddToMenu value, which is set through SetValue and reached from
 * IMenuExtensionSubscription.AddToMenu.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Interop.QBFC8
{
  [ComImport,Guid("93020528-3363-4A4E-A137-A59D5CACF5C4")]
  public interface IQBENAddToMenuType : IBasicPropertyType
  {
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(5)]
    void SetValue([In] ENAddToMenu val);
  }
}
