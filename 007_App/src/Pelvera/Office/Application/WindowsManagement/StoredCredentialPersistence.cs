namespace Pelvera.Office.Application.WindowsManagement
{
    /// <summary>
    /// How long a Windows Credential Manager entry is kept (the CRED_PERSIST values).
    /// </summary>
    public enum StoredCredentialPersistence
    {
        LocalMachine = 2,
    }
}
