/*
 * Four text input formats numbered 0 to 3; Normal is the default.
 */
using System;

namespace quameVik.Components
{
    public enum tbTextFormat
    {
        Normal,
        Integer,
        Single,
        PhoneNumber
    }
}
