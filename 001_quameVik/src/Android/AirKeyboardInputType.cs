/*
 * Keyboard input actions with explicit codes 0 to 14, from adding text to shift presses.
 */
namespace quameVik.Android
{
  public enum AirKeyboardInputType
  {
    Add = 0,
    Backspace = 1,
    Delete = 2,
    Up = 3,
    Down = 4,
    Left = 5,
    Right = 6,
    Home = 7,
    End = 8,
    SelectAll = 9,
    Cope = 10,
    Cut = 11,
    ShiftDown = 12,
    ShiftUp = 13,
    Text = 14
  }
}
