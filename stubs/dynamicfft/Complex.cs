// Stand-in for the FFT library dynamicfft (Complex), which no registry serves.
namespace dynamicfft
{
    /// <summary>A complex number: x is the real part, y the imaginary part.</summary>
    public class Complex
    {
        public double x;
        public double y;
    }
}
