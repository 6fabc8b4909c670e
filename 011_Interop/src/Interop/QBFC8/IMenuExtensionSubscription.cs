/*
 * Configures a menu extension through a COM interface. AddToMenu takes the menu placement through
 * its SetValue, and ORMenuSubmenu leads on to the Submenu and MenuItem objects below it.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Interop.QBFC8
{
  [ComImport,Guid("93020527-3363-4A4E-A137-A59D5CACF5C4")]
  public interface IMenuExtensionSubscription : IQBBase
  {
    [DispId(4)]
    IQBENAddToMenuType AddToMenu
    {
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(4)]
      [return: MarshalAs(UnmanagedType.Interface)] get;
    }

    [DispId(5)]
    IORMenuSubmenu ORMenuSubmenu
    {
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(5)]
      [return: MarshalAs(UnmanagedType.Interface)] get;
    }
  }
}
