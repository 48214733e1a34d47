// Stand-in for NAudio.CoreAudioApi (Windows Core Audio, reached through COM): device enumeration,
// endpoint volume and peak meter of the stand-in devices that StandInDevice reads from its settings.
using System.Collections.Generic;
using System.Runtime.InteropServices;

namespace NAudio.CoreAudioApi
{
    public enum DataFlow { Render, Capture, All }

    public enum Role { Console, Multimedia, Communications }

    [System.Flags]
    public enum DeviceState { Active = 1, Disabled = 2, NotPresent = 4, Unplugged = 8, All = 15 }

    public class MMDeviceEnumerator
    {
        /// <summary>
        /// The role is ignored in this stub; Windows keeps a separate default device for each role.
        /// </summary>
        public MMDevice GetDefaultAudioEndpoint(DataFlow dataFlow, Role role)
        {
            StandInDevice device = StandInDevice.List(dataFlow).Find(d => d.IsDefault);
            if (device == null)
                throw new COMException("Element not found.", unchecked((int)0x80070490));
            return new MMDevice(device);
        }

        public IEnumerable<MMDevice> EnumerateAudioEndPoints(DataFlow dataFlow, DeviceState dwStateMask)
        {
            var devices = new List<MMDevice>();
            if ((dwStateMask & DeviceState.Active) != 0)
                foreach (StandInDevice device in StandInDevice.List(dataFlow))
                    devices.Add(new MMDevice(device));
            return devices;
        }
    }

    public class MMDevice
    {
        internal readonly StandInDevice Device;

        internal MMDevice(StandInDevice device)
        {
            Device = device;
            AudioEndpointVolume = new AudioEndpointVolume();
            AudioMeterInformation = new AudioMeterInformation(device);
        }

        public string FriendlyName { get { return Device.Name; } }
        public AudioEndpointVolume AudioEndpointVolume { get; private set; }
        public AudioMeterInformation AudioMeterInformation { get; private set; }
    }

    public class AudioEndpointVolume
    {
        /// <summary>
        /// In this stub Mute only stores a value on this one MMDevice instance, while in Windows it
        /// mutes the endpoint itself.
        /// </summary>
        public bool Mute { get; set; }
    }

    public class AudioMeterInformation
    {
        private readonly StandInDevice device;

        internal AudioMeterInformation(StandInDevice device)
        {
            this.device = device;
        }

        /// <summary>Peak of what the device plays now, 0..1.</summary>
        public float MasterPeakValue { get { return device.PeakNow(); } }
    }
}
