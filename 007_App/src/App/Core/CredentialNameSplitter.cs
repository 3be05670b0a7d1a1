using System;
using System.IO;

namespace App.Core
{
    /// <summary>
    /// Splits stored account names into user and domain, and names the per-user folder that
    /// holds the task settings.
    /// </summary>
    public static class CredentialNameSplitter
    {
        public static string UserApplicationPath
        {
            get { return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "SPListM"); }
        }

        /// <summary>
        /// "DOMAIN\user" gives user and DOMAIN; a name without a backslash is the user alone,
        /// with an empty domain.
        /// </summary>
        public static void Split(string userAndDomain, ref string userName, ref string domain)
        {
            int separator = userAndDomain.IndexOf('\\');
            domain = separator < 0 ? string.Empty : userAndDomain.Substring(0, separator);
            userName = userAndDomain.Substring(separator + 1);
        }
    }
}
