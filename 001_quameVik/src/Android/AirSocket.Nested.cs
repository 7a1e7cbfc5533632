/*
 * Nests two NUnit fixture classes and a small data holder inside AirSocket; as nested types, they
 * can reach AirSocket's private members.
 */
using System;
using NUnit.Framework;

namespace quameVik.Android
{

    public partial class AirSocket
    {
        [TestFixture]
        private class AirSocketMessageTests
        {
            private AirSocket socket;
            private AirMsgType receivedType;
            private Object flags;
            private Object payload;
        }

        /// <summary>
        /// Plain public fields with no constructor or checks, so any field left unset keeps its
        /// default: null, or false for Enabled.
        /// </summary>
        private class MirrorInitInfo
        {
            public String Address;
            public Boolean Enabled;
            public AirDevice Device;
        }

        [TestFixture]
        private class AirSocketSmokeTests
        {
        }
    }
}
