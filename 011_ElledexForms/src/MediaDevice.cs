/*
 * Wraps the Windows MCI API in winmm.dll to open an audio file as a waveform-audio device, read
 * its playing length and release the device. Open records the device ID that MCI returns, and
 * Length and Close send later commands to that ID. Dispose closes the device once, and after that
 * Open and Length throw. MCI failures do not raise exceptions: a failed Open leaves the object
 * closed, and a failed Length query returns zero.
 */
using System;
using PostSharp.Patterns.Diagnostics;
using System.Runtime.InteropServices;

namespace Elledex.Forms 
{
    public class MediaDevice : IDisposable
    {
        private const string mObjectName = "MediaDevice";

        private const int mErrorTextLength = 128;

        /// <summary>
        /// Message codes and flag bits passed to mciSendCommand; each call combines the flags with
        /// bitwise OR.
        /// </summary>
        private const uint MCI_OPEN = 0x0803;
        private const uint MCI_CLOSE = 0x0804;
        private const uint MCI_STATUS = 0x0814;

        private const uint MCI_WAIT = 0x0002;
        private const uint MCI_TRACK = 0x0010;
        private const uint MCI_STATUS_ITEM = 0x00000100;
        private const uint MCI_OPEN_ELEMENT = 0x00000200;
        private const uint MCI_OPEN_TYPE_ID = 0x00001000;
        private const uint MCI_OPEN_TYPE = 0x00002000;
        private const uint MCI_DEVTYPE_WAVEFORM_AUDIO = 0x0000020a;
        private const uint MCI_STATUS_LENGTH = 0x00000001;

        private bool mDisposed = false;
        /// <summary>
        /// mOpen and mDevice change together: mDevice holds the MCI device ID only while mOpen is
        /// true, and is 0 otherwise.
        /// </summary>
        private bool mOpen = false;
        private uint mDevice = 0;

        [DllImport("winmm.dll", CharSet = CharSet.Auto, SetLastError = true)]
        static extern bool mciGetErrorString(uint fdwError, System.Text.StringBuilder lpszErrorText,  int cchErrorText);

        /// <summary>
        /// There is one overload per parameter struct, so each command marshals its own struct by
        /// reference and MCI can write results, such as the device ID or a status value, back into
        /// it.
        /// </summary>
        [DllImport("winmm.dll", CharSet = CharSet.Auto, SetLastError = true)]
        static extern uint mciSendCommand(uint wDeviceID, uint uMsg, uint dwFlags, ref MCI_WAVE_OPEN_PARMS lpOpen );
        [DllImport("winmm.dll", CharSet = CharSet.Auto, SetLastError = true)]
        static extern uint mciSendCommand(uint wDeviceID, uint uMsg, uint dwFlags, ref MCI_CLOSE_PARMS lpClose );
        [DllImport("winmm.dll", CharSet = CharSet.Auto, SetLastError = true)]
        static extern uint mciSendCommand(uint wDeviceID, uint uMsg, uint dwFlags, ref MCI_STATUS_PARMS lpStatus);

        public MediaDevice( string path )
        {
            Open( path );
        }

        public void Open( string path )
        {
            MCI_WAVE_OPEN_PARMS wave_open = new MCI_WAVE_OPEN_PARMS();

            if ( mDisposed ) throw new ObjectDisposedException( mObjectName );
            // Any current device is closed before a new one is opened, since mDevice can hold only
            // one ID.
            if ( mOpen ) Close();

            // With MCI_OPEN_TYPE_ID set, this pointer-sized field carries the numeric device type
            // instead of a string pointer.
            wave_open.lpstrDeviceType = (UIntPtr)MCI_DEVTYPE_WAVEFORM_AUDIO;
            wave_open.lpstrElementName = path;
            if ( CheckResult( mciSendCommand( 0, MCI_OPEN, MCI_WAIT | MCI_OPEN_TYPE | MCI_OPEN_TYPE_ID | MCI_OPEN_ELEMENT, ref wave_open ) ) )
            {
                mOpen = true;
                mDevice = wave_open.wDeviceID;
            }
        }

        public void Close()
        {
            MCI_CLOSE_PARMS close_parms = new MCI_CLOSE_PARMS();

            // If the close command fails, the object stays open and keeps its device ID.
            if ( mOpen && CheckResult( mciSendCommand( mDevice, MCI_CLOSE, MCI_WAIT, ref close_parms ) ) )
            {
                mOpen = false;
                mDevice = 0;
            }
        }

        public TimeSpan Length
        {
            get
            {
                if ( mDisposed ) throw new ObjectDisposedException( mObjectName );

                var length = TimeSpan.Zero;
                // Asks for the length of track 1, and the code reads the returned value as
                // milliseconds; for example, 2500 becomes 2.5 seconds.
                var status_parms = new MCI_STATUS_PARMS { dwItem = MCI_STATUS_LENGTH, dwTrack = 1 };
                if ( CheckResult( mciSendCommand( mDevice, MCI_STATUS, MCI_WAIT | MCI_TRACK | MCI_STATUS_ITEM, ref status_parms ) ) )
                {
                    length = TimeSpan.FromMilliseconds( status_parms.dwReturn.ToUInt64() );
                }
                return length;
            }
        }

        private bool CheckResult( uint result )
        {
            bool success = false;

            // MCI returns 0 on success; any other value is an error code, and the method returns
            // false.
            if ( result == 0 )
            {
                success = true;
            }
            else
            {
                System.Text.StringBuilder error_text = new System.Text.StringBuilder( mErrorTextLength );

                mciGetErrorString( result, error_text, mErrorTextLength );
            }

            return success;
        }

        protected virtual void Dispose( bool disposing )
        {
            if ( !mDisposed )
            {
                // Close runs first, and mDisposed is set even if the close fails, so a second
                // Dispose does nothing.
                Close();
                mDisposed = true;
            }
        }

        public void Dispose()
        {
            Dispose( true );
            GC.SuppressFinalize( this );
        }

        /// <summary>
        /// Field order and sizes must match the native MCI structures, since sequential layout
        /// passes them as they are; UIntPtr fields are pointer-sized in both 32-bit and 64-bit
        /// processes.
        /// </summary>
        [StructLayout(LayoutKind.Sequential, CharSet=CharSet.Auto)]
        private struct MCI_WAVE_OPEN_PARMS
        {
            public UIntPtr dwCallback;
            public uint wDeviceID;
            public UIntPtr lpstrDeviceType;
            public string lpstrElementName;
            public UIntPtr lpstrAlias;
            public uint dwBufferSeconds;
        }

        [StructLayout(LayoutKind.Sequential, CharSet=CharSet.Unicode)]
        private struct MCI_CLOSE_PARMS
        {
            public UIntPtr dwCallback;
        }

        [StructLayout(LayoutKind.Sequential, CharSet=CharSet.Unicode)]
        private struct MCI_STATUS_PARMS
        {
            public UIntPtr dwCallback;
            public UIntPtr dwReturn;
            public uint dwItem;
            public uint dwTrack;
        }
    }
}
