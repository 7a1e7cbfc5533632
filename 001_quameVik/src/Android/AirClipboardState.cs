/*
 * Clipboard transfer states, implicitly 0 to 6, with None at zero.
 */
namespace quameVik.Android
{
  public enum AirClipboardState
  {
    None,
    Processing,
    Success,
    Failed,
    Sending,
    Sended,
    DevSended
  }
}
