/*
 * Listening states implicitly numbered 0 to 4, with Enable at zero.
 */
namespace quameVik.Android
{
  public enum AirListeningState
  {
    Enable,
    Processing,
    Disable,
    Connected,
    Disconnected
  }
}
