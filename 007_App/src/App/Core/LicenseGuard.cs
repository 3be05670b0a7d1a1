using System;
using System.Reflection;

namespace App.Core
{
    /// <summary>
    /// The task manager's licence check (003's LicenseGuard and StartupChecker). It asks the
    /// product's licence component, a COM component created by its ProgId as 002's
    /// EvaluationRunner creates it. The ProgId and the component's member names are hidden
    /// strings of the product (they read as nothing), so no component answers here and every
    /// check refuses.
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
            return Run(false, false);
        }

        /// <summary>
        /// Has the licence component validate the licence (readOnly: only read its type;
        /// interactive: let it ask the user); True when it allows use.
        /// </summary>
        public static bool Run(bool readOnly, bool interactive)
        {
            return Convert.ToBoolean(AskComponent(ValidateMemberName(), readOnly, interactive, dataPath));
        }

        /// <summary>
        /// The days the licence has left, as the component tells them (0 without an answer).
        /// </summary>
        public static int RemainingDays()
        {
            return Convert.ToInt32(AskComponent(RemainingDaysMemberName()));
        }

        private static object AskComponent(string memberName, params object[] arguments)
        {
            try
            {
                Type componentType = Type.GetTypeFromProgID(ComponentProgId());
                object component = Activator.CreateInstance(componentType);
                return componentType.InvokeMember(memberName, BindingFlags.InvokeMethod, null, component, arguments);
            }
            catch (Exception exception)
            {
                Logging.LogManager.GetInstance().WriteToLog("LicenseGuard", memberName, exception.Message);
                return null;
            }
        }

        // Hidden strings of the product: they read as nothing.
        private static string ComponentProgId() { return null; }
        private static string ValidateMemberName() { return null; }
        private static string RemainingDaysMemberName() { return null; }
    }
}
