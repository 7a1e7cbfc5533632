/*
 * Holds the parameters of one pointer or touch action as mutable public fields: button, touch type
 * and location, screen size, flags, elapsed time and index.
 */
using System.Drawing;
namespace quameVik.CoreModule
{
	public class ActionPara
	{
		public EventButton button;
		public EventTouch touchType;
		public Point touchLocation;
		public Size sizeScreenOnComputer;
		public bool forceByClick;
		public bool cursorMode;
		public long passTime;
		public int index;
		public bool updateLastSendMovePosition;

		public void setAsCursorMode(bool isTouchMove)
		{
		}

		public void setAsCursorMode(bool isTouchMove, EventTouch actionType)
		{
		}
	}
}
