// Stand-in for the Windows Credential Manager (advapi32 CredRead, CredWrite, CredEnumerate,
// CredDelete). The current user's credentials are kept in one XML file,
// <local application data>/CredentialManager/Credentials.xml; a credential is found by target
// name (case-insensitive) and type.
using System;
using System.Collections.Generic;
using System.IO;
using System.Xml.Serialization;

namespace CredentialManager
{
    public static class CredentialStore
    {
        private static readonly object sync = new object();

        public static string StoreFile
        {
            get { return Path.Combine(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "CredentialManager"), "Credentials.xml"); }
        }

        /// <summary>
        /// The credential, or null when there is none.
        /// </summary>
        public static Credential Read(string targetName, int type)
        {
            lock (sync)
                return Load().Find(delegate(Credential c) { return IsMatch(c, targetName, type); });
        }

        /// <summary>
        /// Persist is kept but never acted on: every credential stays in the file, while Windows
        /// drops session-persisted credentials when the logon session ends.
        /// </summary>
        public static void Write(Credential credential)
        {
            lock (sync)
            {
                List<Credential> credentials = Load();
                credentials.RemoveAll(delegate(Credential c) { return IsMatch(c, credential.TargetName, credential.Type); });
                credentials.Add(credential);
                Store(credentials);
            }
        }

        public static bool Delete(string targetName, int type)
        {
            lock (sync)
            {
                List<Credential> credentials = Load();
                bool deleted = credentials.RemoveAll(delegate(Credential c) { return IsMatch(c, targetName, type); }) > 0;
                Store(credentials);
                return deleted;
            }
        }

        /// <summary>
        /// The credentials whose target name starts with the filter's text before '*'.
        /// </summary>
        public static Credential[] Enumerate(string filter)
        {
            string prefix = (filter ?? "").TrimEnd('*');
            // No match gives an empty array here, where CredEnumerate fails with ERROR_NOT_FOUND.
            lock (sync)
                return Load().FindAll(delegate(Credential c) { return c.TargetName.StartsWith(prefix, StringComparison.OrdinalIgnoreCase); }).ToArray();
        }

        private static bool IsMatch(Credential credential, string targetName, int type)
        {
            return credential.Type == type && string.Equals(credential.TargetName, targetName, StringComparison.OrdinalIgnoreCase);
        }

        private static List<Credential> Load()
        {
            if (!File.Exists(StoreFile))
                return new List<Credential>();
            using (FileStream stream = File.OpenRead(StoreFile))
                return (List<Credential>)new XmlSerializer(typeof(List<Credential>)).Deserialize(stream);
        }

        private static void Store(List<Credential> credentials)
        {
            Directory.CreateDirectory(Path.GetDirectoryName(StoreFile));
            using (FileStream stream = File.Create(StoreFile))
                new XmlSerializer(typeof(List<Credential>)).Serialize(stream, credentials);
        }
    }
}
