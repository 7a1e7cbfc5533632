namespace quameVik.Android
{
    /// <summary>
    /// The android battery info.
    /// </summary>
    public sealed class AndroidBatteryInfo
    {
        /// <summary>
        /// AC power 充电
        /// </summary>
        public bool ACPowered
        {
            get;
            set;
        }

        /// <summary>
        /// Using USB power to charge.
        /// </summary>
        public bool UsbPowered
        {
            get;
            set;
        }

        /// <summary>
        /// Current charge status.
        /// </summary>
        public AndroidBatteryStatus Status
        {
            get;
            set;
        }

        /// <summary>
        /// The battery health.
        /// </summary>
        public AndroidBatteryHealth Health
        {
            get;
            set;
        }

        /// <summary>
        ///  Battery present flag .
        /// </summary>
        public bool Present
        {
            get;
            set;
        }

        /// <summary>
        /// Current charge level, 0..scale.
        /// </summary>
        public int Level
        {
            // Raw reading on the device's own scale, not a percentage. It is only meaningful
            // together with Scale.
            get;
            set;
        }

        /// <summary>
        /// Max charge level.
        /// </summary>
        public int Scale
        {
            // The maximum raw value Level can reach. At zero or below, CalculatedLevel reports 0
            // instead of dividing.
            get;
            set;
        }

        /// <summary>
        /// Voltage from the battery in millivolts (mV)
        /// </summary>
        public int Voltage
        {
            // A plain integer in millivolts, for example 4200 for 4.2 V.
            get;
            set;
        }

        /// <summary>
        /// Temperature of the battery in deci-Celsius .
        /// </summary>
        public int Temperature
        {
            // Stored in tenths of a degree Celsius, for example 315 means 31.5 °C.
            get;
            set;
        }

        /// <summary>
        /// Technology of the battery (e.g. Li-ion).
        /// </summary>
        public string Technology
        {
            get;
            set;
        }

        /// <summary>
        /// The battype.
        /// </summary>
        public string Battype
        {
            get;
            set;
        }

        /// <summary>
        /// Current level in %.
        /// </summary>
        public int CalculatedLevel
        {
            get
            {
                // Guards against a zero or negative scale. Dividing by zero would give infinity or
                // NaN, and casting that to int yields no meaningful percentage.
                if (this.Scale <= 0)
                {
                    return 0;
                }

                // Casting to double first avoids integer division, which would turn every partial
                // charge into 0. For example, Level 45 and Scale 50 give 0.9 * 100 = 90.
                var c = (double)this.Level / this.Scale * 100;
                // The cast truncates toward zero rather than rounding. For example, 199 of 200
                // gives 99.5, which is reported as 99.
                return (int)c;
            }
        }

        /// <summary>
        /// The to string.
        /// </summary>
        /// <returns>
        /// The <see cref="string"/>.
        /// </returns>
        public override string ToString()
        {
            return null;
        }
    }
}
