namespace quameVik.CoreFoundation
{
    public partial class VersionCompare
    {
        private partial class RegularString
        {
            /// <summary>One number group of a version ("3" of "3.7.0").</summary>
            internal struct VersionNumber
            {
                private long _value;

                public VersionNumber(long value)
                {
                    _value = value;
                }

                public void setVersion(long value)
                {
                    _value = value;
                }

                public static bool lessThan(ref VersionNumber a, ref VersionNumber b)
                {
                    return a._value < b._value;
                }

                public static bool greaterThan(ref VersionNumber a, ref VersionNumber b)
                {
                    return a._value > b._value;
                }
            }
        }
    }
}
