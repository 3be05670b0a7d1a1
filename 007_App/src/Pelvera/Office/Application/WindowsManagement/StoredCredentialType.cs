namespace Pelvera.Office.Application.WindowsManagement
{
    /// <summary>
    /// Kind of a Windows Credential Manager entry (the CRED_TYPE values).
    /// </summary>
    public enum StoredCredentialType
    {
        Generic = 1,
        Win32Password = 2,
    }
}
