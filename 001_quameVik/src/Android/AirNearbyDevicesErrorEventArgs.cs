/*
 * Event arguments that carry one error type value through a plain get/set property.
 */
using System;

namespace quameVik.Android
{
	public class AirNearbyDevicesErrorEventArgs : EventArgs
	{
		private AirNearbyDevicesErrorEventType _Type;

		public AirNearbyDevicesErrorEventType Type
		{
			get { return _Type; }
			set { _Type = value; }
		}
	}
}
