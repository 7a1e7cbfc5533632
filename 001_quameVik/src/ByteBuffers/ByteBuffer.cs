/*
 * Holds a byte array handed in at construction next to an independent length counter that starts
 * at zero; all members are marked NoInlining.
 */
using System.Runtime.CompilerServices;

namespace ByteBuffers;

internal class ByteBuffer
{
    private byte[] buffer;

    private int length;

    public int Length
    {
        [MethodImpl(MethodImplOptions.NoInlining)]
        get
        {
            return length;
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        set
        {
            length = value;
        }
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    public ByteBuffer(byte[] data)
    {
        SetBuffer(data);
    }

    [SpecialName]
    [MethodImpl(MethodImplOptions.NoInlining)]
    public byte[] GetBuffer()
    {
        return buffer;
    }

    [SpecialName]
    [MethodImpl(MethodImplOptions.NoInlining)]
    private void SetBuffer(byte[] data)
    {
        buffer = data;
        // Length starts at 0 rather than data.Length, so the count tracks only what callers set.
        length = 0;
    }
}
