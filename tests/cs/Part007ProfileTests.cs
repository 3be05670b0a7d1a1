/*
 * Checks ProfileManager, which keeps user profiles as stored Windows credentials. The first test
 * covers adding a profile, refusing a duplicate, listing profiles, reading one back as a
 * NetworkCredential split into domain and user, and updating its password. The second shows that a
 * credential saved with another description is treated as no profile.
 */
using System;
using System.Net;
using System.Runtime.InteropServices;
using System.Security;
using App.Core;
using Pelvera.Office.Application.WindowsManagement;
using Xunit;

public class Part007ProfileTests
{
    [Fact]
    public void AddUpdateGetAndListProfiles()
    {
        // A random name keeps runs apart. The PART007 prefix becomes the domain, so Substring(8)
        // skips its seven characters and the backslash.
        string name = "PART007\\user" + Guid.NewGuid().ToString("N");
        try
        {
            Assert.True(ProfileManager.AddProfile(name, "first"));
            // A second add of the same name returns false and keeps the first password, as read
            // back below.
            Assert.False(ProfileManager.AddProfile(name, "again"));
            Assert.Contains(name, ProfileManager.GetProfiles());
            NetworkCredential credential = (NetworkCredential)ProfileManager.GetNetworkCredential(name);
            Assert.Equal("PART007", credential.Domain);
            Assert.Equal(name.Substring(8), credential.UserName);
            Assert.Equal("first", credential.Password);
            // Reading the raw stored credential shows that the saved password differs from the
            // plain text, while GetNetworkCredential still returns the plain text.
            using (StoredCredential stored = new StoredCredential(name, StoredCredentialType.Win32Password))
            {
                stored.Load();
                IntPtr text = Marshal.SecureStringToBSTR(stored.Password);
                Assert.NotEqual("first", Marshal.PtrToStringBSTR(text));
                Marshal.FreeBSTR(text);
            }

            Assert.True(ProfileManager.UpdateProfile(name, "second"));
            Assert.Equal("second", ((NetworkCredential)ProfileManager.GetNetworkCredential(name)).Password);
        }
        finally
        {
            // The credential persists outside the test process, so it is deleted whatever the
            // outcome.
            StoredCredential.Delete(name, StoredCredentialType.Win32Password);
        }
    }

    [Fact]
    public void ACredentialOfAnotherDescriptionIsNoProfile()
    {
        string name = "user" + Guid.NewGuid().ToString("N");
        SecureString password = new SecureString();
        password.AppendChar('x');
        // Saved directly with the description Other, which ProfileManager does not count as one of
        // its profiles.
        using (StoredCredential other = new StoredCredential(name, StoredCredentialType.Win32Password, name, password, StoredCredentialPersistence.LocalMachine, "Other"))
            other.Save();
        try
        {
            Assert.False(ProfileManager.IsProfileExists(name));
            Assert.DoesNotContain(name, ProfileManager.GetProfiles());
            // For a name that is not a profile, GetNetworkCredential returns the shared
            // default-credentials object rather than null.
            Assert.Same(CredentialCache.DefaultCredentials, ProfileManager.GetNetworkCredential(name));
            Assert.False(ProfileManager.UpdateProfile(name, "new"));
        }
        finally
        {
            StoredCredential.Delete(name, StoredCredentialType.Win32Password);
        }
    }
}
