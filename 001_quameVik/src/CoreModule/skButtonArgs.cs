/*
 * Event arguments type deriving from EventArgs that exposes a ButtonType property of type
 * skButtonType.
 */
using System;

namespace quameVik.CoreModule
{
	public class skButtonArgs : EventArgs
	{
		private skButtonType mButtonType;

		public skButtonType ButtonType
		{
			get
			{
				return default(skButtonType);
			}
			set
			{
			}
		}

		public skButtonArgs()
		{
		}
	}
}
