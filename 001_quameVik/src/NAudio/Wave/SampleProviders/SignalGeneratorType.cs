/*
 * Seven generator kinds 0 to 6, with Pink at zero.
 */
namespace NAudio.Wave.SampleProviders
{
    public enum SignalGeneratorType
    {
        Pink = 0,
        White = 1,
        Sweep = 2,
        Sin = 3,
        Square = 4,
        Triangle = 5,
        SawTooth = 6
    }
}
