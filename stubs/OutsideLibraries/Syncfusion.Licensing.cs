// Stand-in for Syncfusion.Licensing (a paid library, not served): the programs register a key at start.
namespace Syncfusion.Licensing
{
    public static class SyncfusionLicenseProvider
    {
        /// <summary>Takes the key the program gives; the outside library's own licence is not the suite's concern.</summary>
        public static void RegisterLicense(string licenseKey)
        {
        }
    }
}
