// Stand-in for the Neurotec SDK (not available here): only what NeurotecWebcamSnapshot and WebCamDemo call.
// The device manager lists this machine's cameras: none.
using System.Collections.ObjectModel;
using Neurotec.Images;

namespace Neurotec.Devices
{
    public enum NDeviceType { Camera }

    public class NDeviceManager
    {
        public NDeviceManager(NDeviceType deviceType, bool option1, bool option2)
        {
            Devices = new ReadOnlyCollection<NDevice>(new NDevice[0]);
        }

        public ReadOnlyCollection<NDevice> Devices { get; private set; }
    }

    public abstract class NDevice
    {
        public abstract string DisplayName { get; }
    }

    public abstract class NCamera : NDevice
    {
        public abstract void StartCapturing();
        public abstract void StopCapturing();
        public abstract NImage GetFrame();
    }
}
