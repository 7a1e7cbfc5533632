// Plain stand-in for a class of the obfuscator that hid the program's own strings. It decodes
// nothing: each call returns an opaque token built from its argument ("S" + number) or member name.
namespace qVDIPoKZVBiXk4gdiYW
{
    public static class SHVjupK49yVtD3783w9
    {
        public static string EphS5YJByTL(int id)
        {
            return "S" + id;
        }
    }
}
