/*
 * Five styles 0 to 4, with gopush as the zero default.
 */
namespace quameVik.Android
{
    public enum lbsStyle
    {
        gopush = 0,
        data = 1,
        bitdata = 2,
        camera = 3,
        airmirror = 4
    }
}
