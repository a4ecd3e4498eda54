// Stand-in for the Neurotec SDK (not available here): only what NeurotecWebcamSnapshot and WebCamDemo call.
// ObtainComponents stands for the licence server, which always refuses.
namespace Neurotec.Licensing
{
    public static class NLicense
    {
        public static bool ObtainComponents(string server, int port, string components)
        {
            return false;
        }
    }
}
