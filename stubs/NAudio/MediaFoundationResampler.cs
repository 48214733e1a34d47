// Stand-in for NAudio's MediaFoundationResampler (Windows Media Foundation): converts rate, channels
// and sample format with NAudio.Core's managed resampler (WdlResamplingSampleProvider) in its place.
using System;

namespace NAudio.Wave
{
    public class MediaFoundationResampler : IWaveProvider, IDisposable
    {
        private readonly IWaveProvider output;

        public MediaFoundationResampler(IWaveProvider sourceProvider, WaveFormat outputFormat)
        {
            output = StandInDevice.Convert(sourceProvider, outputFormat);
        }

        public WaveFormat WaveFormat { get { return output.WaveFormat; } }

        public int Read(byte[] buffer, int offset, int count)
        {
            return output.Read(buffer, offset, count);
        }

        public void Dispose() { }
    }
}
