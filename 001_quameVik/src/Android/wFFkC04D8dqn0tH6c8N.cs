// Plain stand-in for a class of the obfuscator that hid the program's own strings.
// kuPPD2EzO9ZUC was its start-up hook: it does nothing here.
namespace LTZSVJ4QTjhWq3AFCEL
{
    public static class wFFkC04D8dqn0tH6c8N
    {
        public static void kuPPD2EzO9ZUC()
        {
        }
    }
}
