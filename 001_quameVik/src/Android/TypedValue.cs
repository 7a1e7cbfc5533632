/*
 * Defines the type codes and bit layouts of packed resource values and turns a (type, data) pair
 * into display text. coerceToString switches on the type, and dimension and fraction data are
 * unpacked by complexToFloat into a number followed by a unit suffix taken from the low 4 bits.
 */
using System;
using System.Runtime.CompilerServices;

namespace quameVik.Android{
    /*
     * Container for a dynamically typed data value.  Primarily used with
     * RESOURCES for holding resource values.
     */
    public class TypedValue {
        public const int TYPE_NULL = 0x00;
        public const int TYPE_REFERENCE = 0x01;
        public const int TYPE_ATTRIBUTE = 0x02;
        public const int TYPE_STRING = 0x03;
        public const int TYPE_FLOAT = 0x04;
        public const int TYPE_DIMENSION = 0x05;
        public const int TYPE_FRACTION = 0x06;

        public const int TYPE_FIRST_INT = 0x10;
        public const int TYPE_INT_DEC = 0x10;
        public const int TYPE_INT_HEX = 0x11;
        public const int TYPE_INT_BOOLEAN = 0x12;
        
        public const int TYPE_FIRST_COLOR_INT = 0x1c;
        public const int TYPE_INT_COLOR_ARGB8 = 0x1c;
        public const int TYPE_INT_COLOR_RGB8 = 0x1d;
        public const int TYPE_INT_COLOR_ARGB4 = 0x1e;
        public const int TYPE_INT_COLOR_RGB4 = 0x1f;
        public const int TYPE_LAST_COLOR_INT = 0x1f;
        public const int TYPE_LAST_INT = 0x1f;

        /// <summary>
        /// A complex value keeps its unit in bits 0-3, its radix in bits 4-5 and its mantissa in
        /// bits 8-31.
        /// </summary>
        public const int COMPLEX_UNIT_SHIFT = 0;
        public const int COMPLEX_UNIT_MASK = 0xf;
        public const int COMPLEX_UNIT_PX = 0;
        public const int COMPLEX_UNIT_DIP = 1;
        public const int COMPLEX_UNIT_SP = 2;
        public const int COMPLEX_UNIT_PT = 3;
        public const int COMPLEX_UNIT_IN = 4;
        public const int COMPLEX_UNIT_MM = 5;
        public const int COMPLEX_UNIT_FRACTION = 0;
        public const int COMPLEX_UNIT_FRACTION_PARENT = 1;

        public const int COMPLEX_RADIX_SHIFT = 4;
        public const int COMPLEX_RADIX_MASK = 0x3;
        public const int COMPLEX_RADIX_23p0 = 0;
        public const int COMPLEX_RADIX_16p7 = 1;
        public const int COMPLEX_RADIX_8p15 = 2;
        public const int COMPLEX_RADIX_0p23 = 3;

        public const int COMPLEX_MANTISSA_SHIFT = 8;
        public const int COMPLEX_MANTISSA_MASK = 0xffffff;

        public const int DENSITY_DEFAULT = 0;
        public const int DENSITY_NONE = 0xffff;
        public int type;
        /// <summary>
        /// Equal to 1/256, which scales the mantissa back down from bit 8.
        /// </summary>
        private static float MANTISSA_MULT = 0.00390625f;
        /// <summary>
        /// Per-radix scale factors of 1, 2^-7, 2^-15 and 2^-23, each also multiplied by 1/256.
        /// </summary>
        private static float[] RADIX_MULTS = {1.0f * MANTISSA_MULT, 0.0078125f * MANTISSA_MULT, 0.000030517578f * MANTISSA_MULT, 0.00000011920929f * MANTISSA_MULT};
        private static string[] DIMENSION_UNITS = new string[]{"px", "dip", "sp", "pt", "in", "mm"};
        private static string[] FRACTION_UNITS = new string[]{"%", "%p"};
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static float complexToFloat(int complex){
            // Example: 0x00000201 keeps mantissa bits 0x200 (512) with radix 0, and 512/256 gives
            // 2.0; unit 1 then makes coerceToString return "2dip".
            return ((float) (complex&(COMPLEX_MANTISSA_MASK<<COMPLEX_MANTISSA_SHIFT)))*RADIX_MULTS[(complex>>4) &3];
        }
        /*
         * Retrieve the base value from a complex data integer.  This uses the
         * {@link #COMPLEX_MANTISSA_MASK} and {@link #COMPLEX_RADIX_MASK} fields of
         * the data to compute a floating point representation of the number they
         * describe.  The units are ignored.
         * 
         * @param complex A complex data value.
         * 
         * @return A floating point value corresponding to the complex data.
         */
        
        
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static string coerceToString(int type, int data){
            switch(type){
            case TYPE_NULL:return null;
            case TYPE_REFERENCE:return "@"+data;
            case TYPE_ATTRIBUTE:return "?"+data;
            // Returns the raw number as decimal, not the pooled text.
            case TYPE_STRING:return Convert.ToString(data);
            // Reinterprets the 32 bits as an IEEE float; 0x3F800000 gives "1".
            case TYPE_FLOAT:return Convert.ToString(BitConverter.ToSingle(BitConverter.GetBytes(data), 0));
            case TYPE_DIMENSION:
                return Convert.ToString(complexToFloat(data))
                    + DIMENSION_UNITS[data&COMPLEX_UNIT_MASK];
            case TYPE_FRACTION:
                // The value is scaled to a percentage, so 0.5 with unit 1 becomes "50%p".
                return Convert.ToString(complexToFloat(data)*100)
                    +FRACTION_UNITS[data&COMPLEX_UNIT_MASK];
            case TYPE_INT_HEX:
                // Lowercase and unpadded; negatives show as two's complement, so -1 gives
                // "0xffffffff".
                return "0x" + Convert.ToString(data, 16);
            case TYPE_INT_BOOLEAN:
                return data!=0?"true":"false";
            }
            // The color codes 0x1c-0x1f lie inside the integer range, so they must be tested first
            // or they would print as decimal. Example: 0x00FF00 gives "#ff00", since no zero
            // padding is added.
            if(type >= TYPE_FIRST_COLOR_INT && type <= TYPE_LAST_COLOR_INT){
                return "#" + Convert.ToString(data, 16);
            }else if(type >= TYPE_FIRST_INT && type <= TYPE_LAST_INT){
                return Convert.ToString(data);
            }
            // Any type not handled above is shown as "<data-hex, type 0xNN>".
            return "<"+ Convert.ToString(data, 16) +", type 0x"+ Convert.ToString(type, 16)+">";
        }
    }
}
