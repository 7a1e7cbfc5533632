/*
 * Runs an action on a control's UI thread, queuing it from other threads and skipping it when the
 * control is disposed or has no handle.
 */
using System;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

namespace quameVik.CoreModule
{
	public static class AwareExtensions
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void InvokeOnUiThreadIfRequired(this Control control, Action action)
		{
			if (control.Disposing || control.IsDisposed || !control.IsHandleCreated)
			{
				return;
			}
			if (control.InvokeRequired)
			{
				control.BeginInvoke(new Action(delegate()
				{
					// Checked again because the control may close before the queued call runs.
					if (control.Disposing || control.IsDisposed || !control.IsHandleCreated)
					{
						return;
					}
					action();
				}));
				return;
			}
			action();
		}
	}
}
