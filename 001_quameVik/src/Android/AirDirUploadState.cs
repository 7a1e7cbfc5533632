/*
 * Pairs a long Avail value with an int Support value for directory uploads.
 */
namespace quameVik.Android
{
    public struct AirDirUploadState
    {
      public long Avail;
      public int Support;
    }
}
