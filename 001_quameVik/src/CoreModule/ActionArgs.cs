/*
 * Event data for one input action, carrying mouse, touch, keyboard, wheel and screen-size details
 * as public fields, plus an internal Handled flag.
 */
using System;
using System.Drawing;
namespace quameVik.CoreModule
{
	public class ActionArgs : EventArgs
	{
		public EventAction Action;
		public EventControl Control;
		public EventButton Button;
		public EventTouch TouchType;
		public Point TouchLocation;
		public Size SizeScreen;
		public EventKeyboard KeyType;
		public scEventKeyArgs KeyEvent;
		public int WheelDelta;
		internal bool Handled;
	}
}
