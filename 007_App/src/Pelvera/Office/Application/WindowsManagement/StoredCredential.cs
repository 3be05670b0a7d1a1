/*
 * Wraps one Windows Credential Manager entry, keyed by target name and type, and holds its user
 * name, persistence, comment and password in memory. Load and the internal constructor copy an
 * existing store entry into the fields through Fill. Save builds a new Credential from the fields
 * and writes it to the store. The password lives in a SecureString the object owns; it is replaced
 * through Password or Fill and released by Dispose.
 */
using System;
using System.ComponentModel;
using System.Runtime.InteropServices;
using System.Security;
using System.Text;
using CredentialManager;

namespace Pelvera.Office.Application.WindowsManagement
{
    /// <summary>
    /// A Windows Credential Manager entry, found by target name and type. The password is the
    /// entry's secret, kept as Unicode text.
    /// </summary>
    public class StoredCredential : IDisposable
    {
        private const int ErrorNotFound = 1168;
        private string targetName;
        private StoredCredentialType type;
        private string userName;
        /// <summary>
        /// Starts empty and is never null, so the setter, Fill and Dispose can dispose it without a
        /// null check.
        /// </summary>
        private SecureString password = new SecureString();
        private StoredCredentialPersistence persistence = StoredCredentialPersistence.LocalMachine;
        private string description;

        public StoredCredential(string targetName, StoredCredentialType type)
        {
            this.targetName = targetName;
            this.type = type;
        }

        public StoredCredential(string targetName, StoredCredentialType type, string userName, SecureString password, StoredCredentialPersistence persistence, string description)
            : this(targetName, type)
        {
            this.userName = userName;
            // Goes through the setter, so the object keeps its own copy and the caller still owns
            // the SecureString passed in.
            Password = password;
            this.persistence = persistence;
            this.description = description;
        }

        internal StoredCredential(Credential credential)
            : this(credential.TargetName, (StoredCredentialType)credential.Type)
        {
            Fill(credential);
        }

        public string TargetName
        {
            get { return targetName; }
        }

        public StoredCredentialType Type
        {
            get { return type; }
        }

        public string UserName
        {
            get { return userName; }
        }

        public string Description
        {
            get { return description; }
        }

        public SecureString Password
        {
            get { return password; }
            set
            {
                password.Dispose();
                // A null value throws NullReferenceException here, after the old password has
                // already been disposed.
                password = value.Copy();
            }
        }

        public static bool Exists(string targetName, StoredCredentialType type)
        {
            return CredentialStore.Read(targetName, (int)type) != null;
        }

        public static bool Delete(string targetName, StoredCredentialType type)
        {
            return CredentialStore.Delete(targetName, (int)type);
        }

        public void Load()
        {
            Credential credential = CredentialStore.Read(targetName, (int)type);
            // Error code 1168 tells callers that no entry matches this target name and type.
            if (credential == null)
                throw new Win32Exception(ErrorNotFound);
            Fill(credential);
        }

        public void Save()
        {
            Credential credential = new Credential();
            credential.TargetName = targetName;
            credential.Type = (int)type;
            credential.UserName = userName;
            credential.Persist = (int)persistence;
            credential.Comment = description;
            // The BSTR is an unmanaged plain-text copy of the password, and finally frees it even
            // when the conversion throws.
            IntPtr text = Marshal.SecureStringToBSTR(password);
            try
            {
                // The secret is stored as UTF-16 bytes, two per character: "ab" becomes 4 bytes,
                // and Fill decodes them the same way.
                credential.CredentialBlob = Encoding.Unicode.GetBytes(Marshal.PtrToStringBSTR(text));
            }
            finally
            {
                Marshal.FreeBSTR(text);
            }
            CredentialStore.Write(credential);
        }

        public void Dispose()
        {
            password.Dispose();
        }

        private void Fill(Credential credential)
        {
            userName = credential.UserName;
            persistence = (StoredCredentialPersistence)credential.Persist;
            description = credential.Comment;
            password.Dispose();
            password = new SecureString();
            // A null blob gives an empty password instead of an exception.
            foreach (char ch in Encoding.Unicode.GetString(credential.CredentialBlob ?? new byte[0]))
                password.AppendChar(ch);
        }
    }
}
