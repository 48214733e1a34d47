// Stand-in for NAudio's AudioFileReader (NAudio.dll 2.2.1, whose package needs NAudio.WinForms, which
// NuGet doesn't serve here): reads a WAV file as 32-bit float samples through NAudio.Core.
namespace NAudio.Wave
{
    public class AudioFileReader : WaveStream, ISampleProvider
    {
        private readonly WaveFileReader reader;
        private readonly ISampleProvider samples;

        public AudioFileReader(string fileName)
        {
            reader = new WaveFileReader(fileName);
            samples = reader.ToSampleProvider();
        }

        public override WaveFormat WaveFormat { get { return samples.WaveFormat; } }

        /// <summary>Length in bytes of the float samples.</summary>
        public override long Length { get { return reader.Length / reader.BlockAlign * WaveFormat.BlockAlign; } }

        public override long Position
        {
            get { return reader.Position / reader.BlockAlign * WaveFormat.BlockAlign; }
            set { reader.Position = value / WaveFormat.BlockAlign * reader.BlockAlign; }
        }

        public override int Read(byte[] buffer, int offset, int count)
        {
            return Read(new WaveBuffer(buffer).FloatBuffer, offset / 4, count / 4) * 4;
        }

        public int Read(float[] buffer, int offset, int count)
        {
            return samples.Read(buffer, offset, count);
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing)
                reader.Dispose();
            base.Dispose(disposing);
        }
    }
}
