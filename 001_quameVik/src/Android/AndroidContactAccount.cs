/*
 * Holds one contact account as a name and type pair, set through the constructor and kept in
 * public fields that callers can still change; the static readiness checks return true without
 * testing anything.
 */
namespace quameVik.Android
{
    using System.Runtime.CompilerServices;

    public class AndroidContactAccount
    {
        public string AccountName;
        public string AccountType;
        [MethodImpl(MethodImplOptions.NoInlining)]
        public AndroidContactAccount(string strAccountName, string strAccountType)
        {
            AccountName = strAccountName;
            AccountType = strAccountType;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool IsReady()
        {
            return true;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool IsEnabled()
        {
            return true;
        }

/// <summary>
/// Runs once, before the type is first used, and calls an external initializer.
/// </summary>
static AndroidContactAccount()
{
pfHZ494iXyyIhhZmSlP.OsZlqL4LDVeLSrXGU6R.QXJOI6OCEbN();}

}
}
