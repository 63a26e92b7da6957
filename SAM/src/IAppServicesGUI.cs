using System;


namespace SAM
{
    /// <summary>
    /// Collection of services that depend on the GUI
    /// </summary>
    public interface IAppServicesGUI
    {
        /// <summary>
        /// Deliver resolver for multiple configuration files
        /// </summary>
        /// <returns></returns>
        ConfigurationLoader.IDomainResolver GetDomainResolver();

        /// <summary>
        /// AppServices support "show error" function with the following parameters
        /// </summary>
        /// <param name="exc">exception; can't be null</param>
        void ShowError(Exception exc);

        /// <summary>
        /// AppServices support "show error" function with the following parameters
        /// </summary>
        /// <param name="errMessage">Error message</param>
        /// <param name="exc">exception; can be null</param>
        void ShowError(string errMessage, Exception exc);
    }
}
