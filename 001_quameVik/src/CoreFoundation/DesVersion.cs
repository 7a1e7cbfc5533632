namespace quameVik.CoreFoundation
{
    /// <summary>
    /// How ServerTool protects a request's body and the reply's "data": v0 not at all; the others
    /// with DES (ECB, PKCS7) under the request's key, as hex text.
    /// </summary>
    public enum DesVersion
    {
        v0,
        v2,
        v3,
        v5,
    }
}
