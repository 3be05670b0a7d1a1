using System;
using System.Collections.Generic;
using CredentialManager;

namespace Pelvera.Office.Application.WindowsManagement
{
    /// <summary>
    /// The Windows Credential Manager entries whose target names fit a filter ("*" for all,
    /// "name*" for those starting with name).
    /// </summary>
    public class StoredCredentialCache : IDisposable
    {
        private readonly List<StoredCredential> credentials = new List<StoredCredential>();

        public StoredCredentialCache(string filter)
        {
            foreach (Credential credential in CredentialStore.Enumerate(filter))
                credentials.Add(new StoredCredential(credential));
        }

        public IEnumerator<StoredCredential> GetEnumerator()
        {
            return credentials.GetEnumerator();
        }

        public void Dispose()
        {
            foreach (StoredCredential credential in credentials)
                credential.Dispose();
            credentials.Clear();
        }
    }
}
