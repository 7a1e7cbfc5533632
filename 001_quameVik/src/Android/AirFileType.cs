/*
 * Media file kinds: PHOTO is 1 and VIDEO is 2; zero names no member.
 */
namespace quameVik.Android
{
  public enum AirFileType
  {
    PHOTO = 1,
    VIDEO = 2
  }
}
