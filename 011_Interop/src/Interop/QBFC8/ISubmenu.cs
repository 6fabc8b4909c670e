/*
 * Describes a submenu through a COM interface. DisplayCondition holds the submenu's condition
 * object, and MenuItemList is the list whose Append adds each IMenuItem under the submenu.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Interop.QBFC8
{
  [ComImport,Guid("93020789-3363-4A4E-A137-A59D5CACF5C4")]
  public interface ISubmenu : IQBBase
  {
    [DispId(4)]
    IDisplayCondition DisplayCondition
    {
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(4)]
      [return: MarshalAs(UnmanagedType.Interface)] get;
    }

    [DispId(5)]
    IMenuItemList MenuItemList
    {
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(5)]
      [return: MarshalAs(UnmanagedType.Interface)] get;
    }
  }
}
