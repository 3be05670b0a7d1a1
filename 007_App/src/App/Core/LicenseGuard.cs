using System;
using System.Reflection;

namespace App.Core
{
    /// <summary>
    /// The programs' licence check at start (003's LicenseGuard, 001's LicenseChecker). The
    /// licence state is what the product's licence component reported to 002's
    /// Evaluation.EvaluationRunner (ProductInfo.EvalType and IsEvaluationExpired); until the
    /// component has answered, the type is Expired and the check refuses.
    /// </summary>
    public static class LicenseGuard
    {
        private static string dataPath;

        /// <summary>
        /// The folder or file of the programs' licence records, named in the refusal's log entry.
        /// </summary>
        public static void SetDataPath(string path)
        {
            dataPath = path;
        }

        /// <summary>
        /// True when the licence type allows this installation to run: never an expired type,
        /// an evaluation or NFR licence only while it has not expired.
        /// </summary>
        public static bool IsValid()
        {
            bool valid;
            if (ProductInfo.EvalType == Pelvera.SPListM.EvalTypeEnum.Expired)
                valid = false;
            else if (ProductInfo.EvalType == Pelvera.SPListM.EvalTypeEnum.Eval || ProductInfo.EvalType == Pelvera.SPListM.EvalTypeEnum.NFRLicense)
                valid = !ProductInfo.IsEvaluationExpired;
            else
                valid = true;
            if (!valid)
                Logging.LogManager.GetInstance().WriteToLog("LicenseGuard", "IsValid", ProductInfo.EvalType, dataPath);
            return valid;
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
    }
}
