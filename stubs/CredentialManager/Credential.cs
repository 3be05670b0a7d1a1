// Stand-in for a Windows Credential Manager entry (the CREDENTIAL record; see CredentialStore.cs).
namespace CredentialManager
{
    public class Credential
    {
        public string TargetName;
        public int Type;
        public string UserName;
        public byte[] CredentialBlob;
        public int Persist;
        public string Comment;
    }
}
