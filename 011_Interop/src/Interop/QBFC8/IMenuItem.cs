/*
 * Describes one menu entry as a COM interface. MenuText and EventTag are string properties set
 * through IQBStringType.SetValue, and DisplayCondition returns the condition object for the entry.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Interop.QBFC8
{
  [ComImport,Guid("93020800-3363-4A4E-A137-A59D5CACF5C4")]
  public interface IMenuItem : IQBBase
  {
    [DispId(4)]
    IQBStringType MenuText
    {
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(4)]
      [return: MarshalAs(UnmanagedType.Interface)] get;
    }

    /// <summary>
    /// Each getter here returns a property object as a COM interface pointer, so callers set text
    /// on that object instead of assigning a string.
    /// </summary>
    [DispId(5)]
    IQBStringType EventTag
    {
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(5)]
      [return: MarshalAs(UnmanagedType.Interface)] get;
    }

    [DispId(6)]
    IDisplayCondition DisplayCondition
    {
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(6)]
      [return: MarshalAs(UnmanagedType.Interface)] get;
    }
  }
}
