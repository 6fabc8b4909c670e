/*
 * Declares a COM interface extending IQBBase whose single read-only property returns a subscriber
 * identifier as a COM interface.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Interop.QBFC8;

[Guid("93020406-3363-4A4E-A137-A59D5CACF5C4")]
[ComImport]
public interface IUIExtensionSubscriptionQuery : IQBBase
{
	/// <summary>
	/// The dispatch ID 4 must match the COM object's member ID for late-bound calls.
	/// </summary>
	[DispId(4)]
	IQBGUIDType SubscriberID
	{
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(4)]
		[return: MarshalAs(UnmanagedType.Interface)]
		get;
	}
}
