// Stand-in for the Bluetooth library's BluetoothRadio, which no package registry here serves.
// It answers only what clsBlueToothPorts asks: whether this machine has a Bluetooth adapter, as
// the kernel lists its adapters under /sys/class/bluetooth.
using System.IO;

namespace InTheHand.Net.Bluetooth
{
    public class BluetoothRadio
    {
        public static bool IsSupported
        {
            get
            {
                const string adapters = "/sys/class/bluetooth";
                return Directory.Exists(adapters) && Directory.GetFileSystemEntries(adapters).Length > 0;
            }
        }
    }
}
