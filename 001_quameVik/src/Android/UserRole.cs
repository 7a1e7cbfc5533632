/*
 * Roles use 1, 2 and 4, each a separate bit; Unknown is 0.
 */
namespace quameVik.Android
{
    public enum UserRole
    {
        Unknown = 0,
        Possessor = 1,
        Manager = 2,
        Member = 4
    }
}
