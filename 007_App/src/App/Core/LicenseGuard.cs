using System;
using System.Reflection;

namespace App.Core
{
    /// <summary>
    /// The task manager's licence check at start (003's LicenseGuard). It asks the product's
    /// licence component, a COM component created by its ProgId as 002's EvaluationRunner
    /// creates it. The ProgId and the component's member names are hidden strings of the
    /// product (they read as nothing), so no component answers here and the check refuses.
    /// </summary>
    public static class LicenseGuard
    {
        private static string dataPath;

        /// <summary>
        /// The folder the licence check keeps its files in.
        /// </summary>
        public static void SetDataPath(string path)
        {
            dataPath = path;
        }

        /// <summary>
        /// True when the licence component allows this installation to run.
        /// </summary>
        public static bool IsValid()
        {
            try
            {
                Type componentType = Type.GetTypeFromProgID(ComponentProgId());
                object component = Activator.CreateInstance(componentType);
                return Convert.ToBoolean(componentType.InvokeMember(ValidateMemberName(), BindingFlags.InvokeMethod, null, component, new object[] { dataPath }));
            }
            catch (Exception exception)
            {
                Logging.LogManager.GetInstance().WriteToLog("LicenseGuard", "IsValid", exception.Message);
                return false;
            }
        }

        /// <summary>
        /// Logs the name and version of the running program, as the task runner does before its
        /// checks; False when they could not be read.
        /// </summary>
        public static bool LogCurrentAssemblyVersionDetails()
        {
            try
            {
                AssemblyName name = Assembly.GetEntryAssembly().GetName();
                Logging.LogManager.GetInstance().WriteToLog("LicenseGuard", "LogCurrentAssemblyVersionDetails", name.Name, name.Version);
                return true;
            }
            catch (Exception)
            {
                return false;
            }
        }

        // Hidden strings of the product: they read as nothing.
        private static string ComponentProgId() { return null; }
        private static string ValidateMemberName() { return null; }
    }
}
