/*
 * Holds process-wide product and licence details in static fields that other code fills in and
 * reads. SetDefaultProductInfo sets fixed naming defaults, or LoadFromVersionInfo overwrites the
 * same fields from an executable's version resource. FullTitle and EditionSuffix are rebuilt on
 * every read from the current field values. JetTextDelimiter reads a text engine Format value from
 * the local machine registry and falls back to a comma.
 */
using System;
using System.Windows.Forms;
using System.Windows.Forms.PropertyGridInternal;
using System.Diagnostics;
using Microsoft.Win32;
using Pelvera.SPListM;

namespace App.Core
{
    public static class ProductInfo 
    {
        #region Public Fields
        public static string ShortName;
        public static string Description;
        public static string ProductName;
        public static string Version;
        public static string ReleaseLabel;
        public static string Copyright;
        public static string ContactInfo;
        public static EvalTypeEnum EvalType;
        public static bool IsTrialMode;
        public static string LicenseKey;
        public static string SupportEmail;
        public static string WebsiteUrl;
        public static string BuildNumber;
        public static string ApplicationId;
        public static string CompanyName;
        public static string ProductCode;
        public static string InstallPath;
        public static bool Is64Bit;
        /// <summary>
        /// Set by the licence check when the on-site verification failed and was let pass; the
        /// task manager then keeps only its history.
        /// </summary>
        public static bool ByPassOnsiteVerificationFailureCheck;
        /// <summary>
        /// Between the product name and the rest of a window title.
        /// </summary>
        public const string TitleSeparator = " - ";
        // The licence state the wizard's licence check (002 Evaluation.EvaluationRunner) reads
        // from the licence component; LicenseKey is its serial number, EvalType its licence type.
        public static string ActivationCode;
        public static string LicenseFilePath;
        public static bool IsEvaluationExpired;
        public static string LicensedTo;
        public static string LicensedCompany;
        public static string LicenseEdition;
        public static string ExpiryText;
        public static string RemainingDays;
        public static string AllowedDays;
        public static string TitleText;
        public static string StatusText;
        #endregion

        #region Public Properties

        /// <summary>
        /// Product title
        /// </summary>
        public static string FullTitle
        {
            get
            {
                // Eval and NFRLicense both add the evaluation marker; e.g. Description "X",
                // Is64Bit true, Version "1.0.0" and EvalType Eval give "X (x64 Edition) v1.0.0
                // (Evaluation Version)".
                string eval = (EvalType == EvalTypeEnum.Eval || EvalType == EvalTypeEnum.NFRLicense) ? " (Evaluation Version)" : "";
                return (Description + EditionSuffix + " v" + Version + eval);
            }
        }

        public static string EditionSuffix
        {
            get
            {
                // Empty when Is64Bit is false, so FullTitle then has no edition part.
                string result = Is64Bit ? " (x64 Edition)" : "";
                return result;
            }
        }

        #endregion

        public static void SetDefaultProductInfo()
        {
            ShortName = "SPListM";
            ProductName = "SPListM";
            Description = "SPList Manager for SharePoint";
            Version = "1.0.0";
            Copyright = "Copyright © 2009-2010 Pelvera Software Systems Pvt Ltd. All rights reserved.";
            ContactInfo = "Email: support@listmanager.example   Web: www.listmanager.example";
        }

        /// <summary>
        /// Null info leaves every field untouched.
        /// </summary>
        public static void LoadFromVersionInfo(FileVersionInfo info)
        {
            if (info != null)
            {
                ShortName = info.ProductName;
                ProductName = info.ProductName;
                Description = info.FileDescription + " (SPListM)";
                // Version is major.minor, with the build part appended only when non-zero: parts
                // 2, 1, 0 give "2.1", while 2, 1, 5 give "2.1.5"; the private part is not used.
                Version = string.Format("{0}.{1}{2}", info.ProductMajorPart, info.ProductMinorPart, info.ProductBuildPart != 0 ? "." + info.ProductBuildPart : "");
                Copyright = info.LegalCopyright;
                ContactInfo = "Email: support@listmanager.example   Web: www.listmanager.example";
            }
        }

        public static string JetTextDelimiter
        {
            get
            {
                string result = ",";
                RegistryKey subKey = null;
                try
                {
                    // OpenSubKey returns null if the key is missing, and a missing Format value
                    // makes ToString throw; both cases land in the catch and yield a comma.
                    subKey = Registry.LocalMachine.OpenSubKey(@"SOFTWARE\Microsoft\Jet\4.0\Engines\Text");
                    string format = subKey.GetValue("Format").ToString();
                    if (string.Equals(format, "CSVDelimited", StringComparison.InvariantCultureIgnoreCase))
                    {
                        result = ",";
                    }
                    else if (string.Equals(format, "TabDelimited", StringComparison.InvariantCultureIgnoreCase))
                    {
                        result = "\t";
                    }
                    else if (format.Length > 10)
                    {
                        // Any other value longer than ten characters gives its eleventh character,
                        // e.g. "Delimited(;)" gives ";"; values of ten characters or fewer keep
                        // the comma.
                        result = format.Substring(10, 1);
                    }
                }
                catch (Exception exception)
                {
                    // Any failure logs its message and falls back to a comma.
                    result = ",";
                    Logging.LogManager.GetInstance().WriteToLog("Product", "JetTextDelimiter", exception.Message);
                }
                finally
                {
                    // The key is closed whether or not reading succeeded.
                    if (subKey != null)
                    {
                        subKey.Close();
                        subKey = null;
                    }
                }
                return result;
            }
        }
    }
}
