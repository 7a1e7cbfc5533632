/*
 * The two USB driver modes, ExeMode and InfMode.
 */
namespace quameVik.Android
{
    public enum UsbDriverMode
    {
        ExeMode,
        InfMode
    }
}
