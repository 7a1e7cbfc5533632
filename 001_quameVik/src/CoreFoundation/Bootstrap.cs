// Plain stand-in for a class of the obfuscator that hid the program's own strings. It decodes
// nothing: each call returns an opaque token built from its argument ("S" + number) or member name.
// Bootstrapper.MTW40aczJramc was the obfuscator's start-up hook: it does nothing here.
public static class Bootstrap
{
    public static string TF6OIHeboFd(int id)
    {
        return "S" + id;
    }

    public static class Bootstrapper
    {
        public static void MTW40aczJramc()
        {
        }
    }
}

namespace RuntimeBootstrap
{
    public static class Bootstrap
    {
        public static string TF6OIHeboFd(int id)
        {
            return "S" + id;
        }
    }
}
