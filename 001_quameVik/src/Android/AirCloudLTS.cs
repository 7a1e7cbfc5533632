/*
 * Holds two long values, one for photos and one for videos.
 */
namespace quameVik.Android
{
    public class AirCloudLTS
    {
      public long PhotoLTS;
      public long VideoLTS;
    }
}
