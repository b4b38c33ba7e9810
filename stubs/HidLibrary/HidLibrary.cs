// Stand-in for the HidLibrary package and the USB robot behind it, which are not to be had here.
// The folder named by the environment variable HID_DEVICES holds one file per connected device:
// every file whose name starts with the vendor and product id as four hex digits each
// ("2431_0311…") is a device, in name order. A report written to it is appended as one line of
// hex digits; once the file is gone the device is disconnected.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;

namespace HidLibrary
{
    public static class HidDevices
    {
        public static IEnumerable<HidDevice> Enumerate(int vendorId, int productId) {
            string folder = Environment.GetEnvironmentVariable("HID_DEVICES");
            if (string.IsNullOrEmpty(folder) || !Directory.Exists(folder)) return new HidDevice[0];
            string prefix = vendorId.ToString("x4") + "_" + productId.ToString("x4");
            return Directory.GetFiles(folder)
                .Where(f => Path.GetFileName(f).StartsWith(prefix, StringComparison.OrdinalIgnoreCase))
                .OrderBy(f => f, StringComparer.Ordinal)
                .Select(f => new HidDevice(f))
                .ToList();
        }
    }

    public class HidDevice
    {
        private readonly string path;

        public HidDevice(string path) {
            this.path = path;
        }

        public bool IsConnected => File.Exists(path);

        public bool Write(byte[] data, int timeout) {
            if (!IsConnected) return false;
            File.AppendAllText(path, BitConverter.ToString(data).Replace("-", "") + "\n");
            return true;
        }

        public void CloseDevice() {
        }
    }
}
