// Stand-in for the FFT library dynamicfft (Convolution), which no registry serves.
using System;

namespace dynamicfft
{
    public static class Convolution
    {
        /// <summary>
        /// Replaces the first 2^order values of data with their discrete Fourier transform (radix-2,
        /// in place). A null entry counts as zero.
        /// </summary>
        public static void ForwardFourierTransform(Complex[] data, int order)
        {
            int n = 1 << order;
            for (int i = 0; i < n; i++)
            {
                if (data[i] == null)
                    data[i] = new Complex();
            }

            // bit-reversed order
            for (int i = 1, j = 0; i < n; i++)
            {
                int bit = n >> 1;
                for (; (j & bit) != 0; bit >>= 1)
                    j ^= bit;
                j ^= bit;
                if (i < j)
                {
                    var t = data[i];
                    data[i] = data[j];
                    data[j] = t;
                }
            }

            for (int length = 2; length <= n; length <<= 1)
            {
                double angle = -2 * Math.PI / length;
                for (int start = 0; start < n; start += length)
                {
                    for (int k = 0; k < length / 2; k++)
                    {
                        double wx = Math.Cos(angle * k), wy = Math.Sin(angle * k);
                        var a = data[start + k];
                        var b = data[start + k + length / 2];
                        double bx = b.x * wx - b.y * wy, by = b.x * wy + b.y * wx;
                        b.x = a.x - bx;
                        b.y = a.y - by;
                        a.x += bx;
                        a.y += by;
                    }
                }
            }
        }
    }
}
