/*
 * Maps a pan value to a StereoSamplePair of multipliers.
 */
namespace NAudio.Wave.SampleProviders
{
    public interface IPanStrategy
    {
        StereoSamplePair GetMultipliers(float pan);
    }
}
