/*
 * Holds four public counters, Crown, Sun, Moon and Star, which the constructor leaves at zero.
 */
namespace quameVik.Components
{
    internal class GradeLevels
    {
        public int Crown;
        public int Sun;
        public int Moon;
        public int Star;

        public GradeLevels(int grade)
        {
        }
    }
}
