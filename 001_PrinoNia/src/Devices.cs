/*
 * Maps Core Audio endpoints to and from the friendly names shown to callers. GetDevices builds the
 * name list with a " (Standard)" marker on one entry. The GetDevice overloads find an active
 * endpoint by a case-insensitive part of such a name, and GetMasterPeakValue reads the found
 * endpoint's meter as an integer level. Callers strip the marker before looking a name up again.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using NAudio.CoreAudioApi;

namespace PrinoNia
{
    public static class Devices
    {
        /// <summary>
        /// Puts the communications default endpoint first, marked " (Standard)", then the other
        /// endpoints in enumeration order, skipping any whose friendly name equals the default's.
        /// An exception in the lookup or enumeration is swallowed and keeps what was gathered so
        /// far, so a failing default lookup yields an empty list. Later failures return null.
        /// </summary>
        public static List<string> GetDevices(DataFlow dataFlow, DeviceState deviceState = DeviceState.Active)
        {
            try
            {
                List<string> devicenames = new List<string>();
                List<MMDevice> devices = new List<MMDevice>();
                MMDeviceEnumerator enumerator = new MMDeviceEnumerator();
                MMDevice defaultDevice = null;
                try
                {
                    defaultDevice = enumerator.GetDefaultAudioEndpoint(dataFlow, Role.Communications);
                    foreach (var device in enumerator.EnumerateAudioEndPoints(dataFlow, deviceState))
                    {
                        if (defaultDevice != null && defaultDevice.FriendlyName == device.FriendlyName)
                            continue;

                        devices.Add(device);
                    }
                }
                catch (Exception) { }
                if (defaultDevice != null)
                    devicenames.Add(defaultDevice.FriendlyName + " (Standard)");
                foreach (var device in devices)
                {
                    // If no default was found, the first enumerated endpoint takes the "
                    // (Standard)" marker.
                    if (devicenames.Count < 1)
                        devicenames.Add(device.FriendlyName + " (Standard)");
                    else
                        devicenames.Add(device.FriendlyName);
                }
                return devicenames;
            }
            catch (Exception)
            {
                return null;
            }
        }

        /// <summary>
        /// Searches active render endpoints only, using a case-insensitive substring test, and the
        /// last match wins. So "speaker" picks the later of "Speakers A" and "Speakers B". A null
        /// name or no match gives null.
        /// </summary>
        public static MMDevice GetDevice(string name)
        {
            if (name == null)
                return null;
            MMDevice dev = null;
            MMDeviceEnumerator enumerator = new MMDeviceEnumerator();
            foreach (var device in enumerator.EnumerateAudioEndPoints(DataFlow.Render, DeviceState.Active))
            {
                if (device.FriendlyName.ToLower().Contains(name.ToLower()))
                {
                    dev = device;
                }
            }
            return dev;
        }

        /// <summary>
        /// The same search, with the data flow chosen by the caller.
        /// </summary>
        public static MMDevice GetDevice(string name, DataFlow dataflow)
        {
            if (name == null)
                return null;
            MMDevice dev = null;
            MMDeviceEnumerator enumerator = new MMDeviceEnumerator();
            foreach (var device in enumerator.EnumerateAudioEndPoints(dataflow, DeviceState.Active))
            {
                if (device.FriendlyName.ToLower().Contains(name.ToLower()))
                {
                    dev = device;
                }
            }
            return dev;
        }

        public static int GetMasterPeakValue(string devName, string dataflow)
        {
            int inputLevel = 0;
            DataFlow df;
            // Any value other than "in" selects render endpoints.
            if (dataflow == "in")
                df = DataFlow.Capture;
            else
                df = DataFlow.Render;
            try
            {
                MMDevice device = Devices.GetDevice(devName, df);
                if (device.AudioEndpointVolume.Mute == true)
                {
                    return 0;
                }

                // MasterPeakValue lies in 0..1, so this is a percentage. Nonzero levels under 1
                // are multiplied by 10 until they reach 1, so quiet signals never round to 0:
                // 0.0003 becomes 0.03, then 0.3, then 3. Muted endpoints return 0, and any
                // exception, such as when no device matches, also returns 0.
                float inputLevelFloat = device.AudioMeterInformation.MasterPeakValue * 100;
                if (inputLevelFloat != 0f)
                {
                    while (inputLevelFloat < 1)
                    {
                        inputLevelFloat *= 10;
                    }
                }

                inputLevel = (int)Math.Round(inputLevelFloat);
                return inputLevel;
            }
            catch (Exception ex)
            {
                return inputLevel;
            }
        }
    }
}
