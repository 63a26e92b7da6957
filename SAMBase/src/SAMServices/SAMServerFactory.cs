using SyviRen;

namespace SAMServices
{
    /// <summary>
    /// Registers the SAM service client in the PridatraServiceRegistry with the address of the
    /// SAM application server named by the appSettings value "SAMServiceURL".
    /// </summary>
    public static class SAMServerFactory
    {
        public static void Init(ConfigurationService config)
        {
            PridatraServiceRegistry.RegisterProxy(typeof(SAMClient.SAMClient), "SAM", config.ReadStringOrException("SAMServiceURL"));
        }
    }
}
