/*
 * Wraps a property holding an ENTrackLostEvents value behind a COM interface whose SetValue takes
 * that enum.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Interop.QBFC8
{
  [ComImport,Guid("93020677-3363-4A4E-A137-A59D5CACF5C4")]
  public interface IQBENTrackLostEventsType : IBasicPropertyType
  {
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(5)]
    void SetValue([In] ENTrackLostEvents val);
  }
}
