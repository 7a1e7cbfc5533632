namespace quameVik.CoreFoundation
{
    /// <summary>
    /// Version family of the installed media-store client, which decides the login request that
    /// WininetManager imitates.
    /// </summary>
    public enum iTunesLoginType
    {
        iTunes10_6_3,
        iTunes11_0_0,
        iTunes11_1_3_8,
        iTunes11_1_5_5,
        iTunes11_2,
        iTunes12,
        iTunes12_1
    }
}
