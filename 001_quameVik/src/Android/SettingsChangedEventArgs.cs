/*
 * Carries which setting changed, with its old and new values as plain objects.
 */
using System;

namespace quameVik.Android
{
	public class SettingsChangedEventArgs : EventArgs
	{
		public SettingsType SettingsType { get; set; }
		public object OldValue { get; set; }
		public object NewValue { get; set; }
	}
}
