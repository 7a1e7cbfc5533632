/*
 * Delegate taking two arrays of native pointers, inputs first, then outputs.
 */
using System;

namespace NAudio.Wave.Asio
{
    public delegate void AsioFillBufferCallback(IntPtr[] inputChannels, IntPtr[] outputChannels);
}
