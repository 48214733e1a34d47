// Stand-in for NAudio.Lame's LameMP3FileWriter (LAME through a native DLL): collects the PCM or float
// samples written to it and, when closed, has Debian's lame program encode them into the MP3 file at
// the bit rate given (kbit/s). lame misreads float WAV files, so float samples reach it as 16-bit PCM.
using System;
using System.Diagnostics;
using System.IO;
using NAudio.Wave;

namespace NAudio.Lame
{
    public class LameMP3FileWriter : Stream
    {
        private readonly string outFileName;
        private readonly string wavFile;
        private readonly int bitRate;
        private readonly bool isFloat;
        private WaveFileWriter writer;

        /// <summary>
        /// The MP3 file doesn't exist until the writer is disposed here, unlike the library's
        /// writer, which creates it in the constructor and encodes samples as they are written.
        /// </summary>
        public LameMP3FileWriter(string outFileName, WaveFormat format, int bitRate)
        {
            this.outFileName = outFileName;
            this.bitRate = bitRate;
            wavFile = outFileName + ".lame.wav";
            isFloat = format.Encoding == WaveFormatEncoding.IeeeFloat;
            writer = new WaveFileWriter(wavFile, isFloat ? new WaveFormat(format.SampleRate, 16, format.Channels) : format);
        }

        public override void Write(byte[] buffer, int offset, int count)
        {
            if (!isFloat)
                writer.Write(buffer, offset, count);
            else
                for (int i = 0; i + 4 <= count; i += 4)
                    writer.WriteSample(BitConverter.ToSingle(buffer, offset + i));
        }

        /// <summary>
        /// Encoding happens only here, so a failure of lame surfaces as an IOException from Dispose
        /// rather than from Write.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && writer != null)
            {
                writer.Dispose();
                writer = null;
                try
                {
                    Encode();
                }
                finally
                {
                    File.Delete(wavFile);
                }
            }
            base.Dispose(disposing);
        }

        private void Encode()
        {
            var start = new ProcessStartInfo("lame", "--quiet -b " + bitRate + " \"" + wavFile + "\" \"" + outFileName + "\"")
            {
                UseShellExecute = false,
                RedirectStandardError = true
            };
            using (Process lame = Process.Start(start))
            {
                string error = lame.StandardError.ReadToEnd();
                lame.WaitForExit();
                if (lame.ExitCode != 0)
                    throw new IOException("lame failed: " + error);
            }
        }

        public override bool CanRead { get { return false; } }
        public override bool CanSeek { get { return false; } }
        public override bool CanWrite { get { return true; } }
        public override long Length { get { throw new NotSupportedException(); } }
        public override long Position { get { throw new NotSupportedException(); } set { throw new NotSupportedException(); } }
        public override void Flush() { }
        public override int Read(byte[] buffer, int offset, int count) { throw new NotSupportedException(); }
        public override long Seek(long offset, SeekOrigin origin) { throw new NotSupportedException(); }
        public override void SetLength(long value) { throw new NotSupportedException(); }
    }
}
