// Plain stand-in for the obfuscator's start-up hook; the call does nothing.
namespace lGywYxKQGIPpgsdU6Ox
{
    public static class O32WucKGp8qd3YH590g
    {
        public static void Kqf2q9DzWLJwL()
        {
        }
    }
}
