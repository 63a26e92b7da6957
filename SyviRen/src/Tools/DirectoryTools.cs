using System;
using System.IO;
using System.Xml.Serialization;
using System.Windows.Forms;
using System.Reflection;

namespace SyviRen.Tools
{
    public static class DirectoryTools
    {
        /// <summary>
        /// Creates all missing directories up to the desired path
        /// </summary>
        /// <param name="sDirectory"></param>
        public static void CreateDirectory(string sDirectory)
        {
            try
            {
                CreateDirectory(new DirectoryInfo(sDirectory));
            }
            catch (Exception ex)
            {
                // Any failure is wrapped so that the message names the requested path.
                throw new Exception("Failed to create directory for desired path:\r\n" + sDirectory, ex);
            }
        }

        /// <summary>
        /// Creates all missing directories up to the desired path
        /// </summary>
        /// <param name="dirInfo"></param>
        public static void CreateDirectory(this DirectoryInfo dirInfo)
        {
            // Parents are created first, recursing up to the root, whose Parent is null.
            if (dirInfo.Parent != null && !dirInfo.Exists)
                CreateDirectory(dirInfo.Parent);
            if (!dirInfo.Exists)
                dirInfo.Create();
        }

        /// <summary>
        /// provides access to the application startup directory
        /// </summary>
        /// <returns></returns>
        public static string GetApplicationDirectory()
        {
            return Application.StartupPath;
        }

        /// <summary>
        /// Provides access to the "MyDocuments" directory for the running assembly/application
        /// </summary>
        /// <returns></returns>
        public static string GetMyDocumentsDirectory()
        {
            // The entry assembly can be null, for example when the process was started from
            // unmanaged code.
            Assembly executingAssembly = Assembly.GetEntryAssembly();
            if (executingAssembly == null)
            {
                throw new Exception("Unable to access executing assembly!");
            }
            // Gives Documents\CompanyName\EntryAssemblyName. The folder is not created here.
            return Path.Combine(Path.Combine(System.Environment.GetFolderPath(Environment.SpecialFolder.Personal), Application.CompanyName), executingAssembly.GetName().Name);
        }

        /// <summary>
        /// Provides access to the "CommonApplicationData" directory for the running assembly/application
        /// </summary>
        /// <returns></returns>
        public static string GetCommonApplicationDataDirectory()
        {
            Assembly executingAssembly = Assembly.GetEntryAssembly();
            if (executingAssembly == null)
            {
                throw new Exception("Unable to access executing assembly!");
            }
            // The same layout as above, under the per-machine folder shared by all users.
            return Path.Combine(Path.Combine(System.Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), Application.CompanyName), executingAssembly.GetName().Name);
        }
    }
}
