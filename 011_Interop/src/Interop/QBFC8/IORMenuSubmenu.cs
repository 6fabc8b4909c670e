/*
 * Holds the menu target of a menu extension, reached from
 * IMenuExtensionSubscription.ORMenuSubmenu. Submenu leads to a nested list of items and MenuItem
 * leads to a single item.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Interop.QBFC8
{
  [ComImport,Guid("93020405-3363-4A4E-A137-A59D5CACF5C4")]
  public interface IORMenuSubmenu : IQBBase
  {
    [DispId(4)]
    ISubmenu Submenu
    {
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(4)]
      [return: MarshalAs(UnmanagedType.Interface)] get;
    }

    [DispId(5)]
    IMenuItem MenuItem
    {
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(5)]
      [return: MarshalAs(UnmanagedType.Interface)] get;
    }
  }
}
