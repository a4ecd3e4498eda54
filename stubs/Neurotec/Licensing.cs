// Stand-in for the Neurotec SDK (not available here): only what 004 and 007 call.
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
