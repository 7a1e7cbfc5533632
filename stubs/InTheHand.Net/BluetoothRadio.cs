// Stand-in for 32feet.NET (InTheHand.Net.Bluetooth.BluetoothRadio), which no registry serves and which
// reads the local radio through the Windows Bluetooth stack. No such stack is reached here, so there
// is no radio: PrimaryRadio is null.
namespace InTheHand.Net.Bluetooth
{
    public sealed class BluetoothRadio
    {
        private BluetoothRadio()
        {
        }

        /// <summary>The machine's first Bluetooth radio; null, as none is found.</summary>
        public static BluetoothRadio PrimaryRadio => null;

        public string Name { get; private set; }

        public LmpVersion LmpVersion { get; private set; }
    }
}
