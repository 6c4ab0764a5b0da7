using System;
using System.Runtime.InteropServices;

namespace SELNETOR.Windows
{
	/// <summary>
	/// COM message filter: a call that a busy Solid Edge rejects is retried instead of failing.
	/// Registered on the calling STA thread; where there is no COM (not Windows) both calls do nothing.
	/// </summary>
	public class MessageFilter : IOleMessageFilter
	{
		const int SERVERCALL_ISHANDLED = 0, SERVERCALL_RETRYLATER = 2, PENDINGMSG_WAITDEFPROCESS = 2;

		static bool HasCom => System.Environment.OSVersion.Platform == PlatformID.Win32NT;

		public static void Register()
		{
			if (!HasCom) return;
			IOleMessageFilter oldFilter;
			CoRegisterMessageFilter(new MessageFilter(), out oldFilter);
		}

		public static void Revoke()
		{
			if (!HasCom) return;
			IOleMessageFilter oldFilter;
			CoRegisterMessageFilter(null, out oldFilter);
		}

		int IOleMessageFilter.HandleInComingCall(int dwCallType, IntPtr hTaskCaller, int dwTickCount, IntPtr lpInterfaceInfo) => SERVERCALL_ISHANDLED;

		// Retry a call rejected as busy after 100 ms; cancel any other rejection.
		int IOleMessageFilter.RetryRejectedCall(IntPtr hTaskCallee, int dwTickCount, int dwRejectType) =>
			dwRejectType == SERVERCALL_RETRYLATER ? 100 : -1;

		int IOleMessageFilter.MessagePending(IntPtr hTaskCallee, int dwTickCount, int dwPendingType) => PENDINGMSG_WAITDEFPROCESS;

		[DllImport("ole32.dll")]
		static extern int CoRegisterMessageFilter(IOleMessageFilter newFilter, out IOleMessageFilter oldFilter);
	}

	[ComImport, Guid("00000016-0000-0000-C000-000000000046"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)]
	public interface IOleMessageFilter
	{
		[PreserveSig] int HandleInComingCall(int dwCallType, IntPtr hTaskCaller, int dwTickCount, IntPtr lpInterfaceInfo);
		[PreserveSig] int RetryRejectedCall(IntPtr hTaskCallee, int dwTickCount, int dwRejectType);
		[PreserveSig] int MessagePending(IntPtr hTaskCallee, int dwTickCount, int dwPendingType);
	}
}
