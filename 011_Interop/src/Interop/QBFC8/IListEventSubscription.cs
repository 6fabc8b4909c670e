/*
 * Describes a list-event subscription as a COM interface. The caller reads ListEventTypeList and
 * ListEventOperationList and fills each one through Add calls to choose which event types and
 * operations it wants.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Interop.QBFC8
{
  [ComImport,Guid("93020679-3363-4A4E-A137-A59D5CACF5C4")]
  public interface IListEventSubscription : IQBBase
  {
		[DispId(4)]
		IENListEventTypeList ListEventTypeList
		{
			[MethodImpl(MethodImplOptions.InternalCall)]
			[DispId(4)]
			[return: MarshalAs(UnmanagedType.Interface)] get;
		}

    [DispId(5)]
    IENListEventOperationList ListEventOperationList
    {
      [MethodImpl(MethodImplOptions.InternalCall)]
      [DispId(5)]
      [return: MarshalAs(UnmanagedType.Interface)] get;
    }
  }
}
