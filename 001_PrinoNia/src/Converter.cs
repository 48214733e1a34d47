/*
 * Turns two recordings into one MP3. ResampleWav brings each WAV to 16 kHz mono, and Merge mixes
 * the two resampled files sample by sample into a float WAV. ConvertWavToMP3 then encodes that WAV
 * with LAME. Lib.Convert calls them in this order, and each step reads the file the step before
 * wrote. Merge relies on both inputs sharing one format, which the common 16 kHz mono target of
 * ResampleWav gives it.
 */
using NAudio.Lame;
using NAudio.Wave;
using System;
using System.Collections.Generic;
using System.Linq;

namespace PrinoNia
{
    class Converter
    {

        /// <summary>
        /// WaveFormat(16000, 1) is 16-bit PCM, so a 48 kHz stereo float loopback capture, for
        /// example, comes out as a 16 kHz mono 16-bit file. The whole input is pulled through the
        /// Media Foundation resampler into output.
        /// </summary>
        public static void ResampleWav(string input, string output)
        {
            using (var reader = new WaveFileReader(input))
            {
                var newFormat = new WaveFormat(16000, 1);
                using (var converter = new MediaFoundationResampler(reader, newFormat))
                {
                    WaveFileWriter.CreateWaveFile(output, converter);
                }
            }
        }

        /// <summary>
        /// Always writes to PrinoNia.fileMergedMp3 at PrinoNia.bitRate, whatever wavFile is.
        /// </summary>
        public static void ConvertWavToMP3(string wavFile)
        {
            using (var wfr = new WaveFileReader(wavFile))
            {
                using (var wfw = new LameMP3FileWriter(PrinoNia.fileMergedMp3, wfr.WaveFormat, PrinoNia.bitRate))
                {
                    // CopyTo streams all remaining WAV bytes into the encoder. The MP3 is complete
                    // only once the using block disposes the writer.
                    wfr.CopyTo(wfw);
                }
            }
        }

        /// <summary>
        /// Mixes two tracks at half gain each so that two full-scale samples sum to at most 1.0.
        /// The output takes the In track's format, so both inputs must match.
        /// </summary>
        public static void Merge(string In, string Out, string output)
        {
            var inReader = new AudioFileReader(In);
            var outReader = new AudioFileReader(Out);



            // AudioFileReader delivers 32-bit floats and Length counts bytes, so dividing by
            // BitsPerSample / 8 gives the float count. For example, 320000 bytes / 4 = 80000
            // samples, which is 5 seconds of 16 kHz mono.
            float[] inarr = new float[inReader.Length / (inReader.WaveFormat.BitsPerSample / 8)];
            inReader.Read(inarr, 0, inarr.Length);


            float[] outarr = new float[outReader.Length / (outReader.WaveFormat.BitsPerSample / 8)];
            outReader.Read(outarr, 0, outarr.Length);

            var maxlenght = Math.Max(inarr.Length, outarr.Length);

            int toAdd = 0;
            bool inHigher = true;

            int addInput = 0;
            int addOutput = 0;


            // The shorter track gets leading silence equal to the length difference, so both
            // tracks end on the same sample. Equal lengths leave both offsets at zero.
            if (inarr.Length > outarr.Length)
            {
                maxlenght = inarr.Length;
                toAdd = inarr.Length - outarr.Length;
                addOutput = inarr.Length - outarr.Length;
                inHigher = false;
            }
            else
            {
                maxlenght = outarr.Length;
                toAdd = outarr.Length - inarr.Length;
                addInput = outarr.Length - inarr.Length;
                inHigher = false;
            }
            using (WaveFileWriter writer = new WaveFileWriter(output, inReader.WaveFormat))
            {

                for (int n = 0; n < maxlenght; n++)
                {
                    float inval;
                    float outval;
                    if (inHigher)
                    {
                        if (n < inarr.Length)
                        {
                            inval = inarr[n] / 2;
                        }

                        else
                        {
                            inval = 0;
                        }

                        if (n < outarr.Length)
                        {
                            outval = outarr[n] / 2;
                        }

                        else
                        {
                            outval = 0;
                        }
                    }
                    else
                    {
                        // With addInput leading zeros, n maps to inarr[n - addInput]. For example,
                        // if in has 3 samples and out has 5, addInput is 2, so in contributes 0 at
                        // n = 0 and 1, then inarr[0..2] at n = 2..4.
                        if (n < addInput)
                        {
                            inval = 0;
                        }
                        else if (n < inarr.Length + addInput)
                        {
                            inval = inarr[n - addInput] / 2;
                        }
                        else
                        {
                            inval = 0;
                        }


                        if (n < addOutput)
                        {
                            outval = 0;

                        }
                        else if (n < outarr.Length + addOutput)
                        {
                            outval = outarr[n - addOutput] / 2;
                        }
                        else
                        {
                            outval = 0;
                        }
                    }

                    // Mono output means one float per sample frame, written at inReader's rate.
                    writer.WriteSample(inval + outval);
                }
            }
            // Errors while closing the readers are swallowed; the merged file is already complete
            // at this point.
            try
            {
                inReader.Close();
            }
            catch (Exception ex)
            {

            }
            try
            {
                outReader.Close();
            }
            catch (Exception ex)
            {

            }
        }
    }
}
