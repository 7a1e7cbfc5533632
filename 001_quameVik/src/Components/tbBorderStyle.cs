/*
 * Five border styles numbered 0 to 4, with None as the default.
 */
namespace quameVik.Components
{
    public enum tbBorderStyle
    {
        None = 0,
        FixedSingle = 1,
        Fixed3D = 2,
        FixedLine = 3,
        Status2 = 4
    }
}
