/*
 * Root mode codes: Unknow is -1, Root is 0 and so the default, and Addon is 1.
 */
namespace quameVik.Android
{
  public enum AirMirrorRootMode
  {
    Unknow = -1,
    Root = 0,
    Addon = 1,
  }
}
