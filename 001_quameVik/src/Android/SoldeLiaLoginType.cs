/*
 * Login kinds coded 1 to 4 and 7; values 5 and 6 name no member.
 */
namespace quameVik.Android
{
    public enum SoldeLiaLoginType
    {
        account = 1,
        facebook = 2,
        Twitter = 3,
        Google = 4,
        Token = 7
    }
}
