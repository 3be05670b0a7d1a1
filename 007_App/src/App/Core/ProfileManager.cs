/*
 * Keeps named profiles as Win32Password credentials whose description equals a fixed marker
 * string, storing each password only after passing it through AesHelper.EncryptData with key
 * material held in constants. AddProfile and UpdateProfile encrypt before saving and
 * GetNetworkCredential decrypts after loading, so all three must share the same constants or
 * stored passwords cannot be read back. Existence checks and enumeration recognise a profile by
 * credential type plus the marker description, not by name alone. The methods log the exceptions
 * they catch and report failure through their return value.
 */
using System;
using System.Collections.Generic;
using System.Security;
using Pelvera.Office.Application.WindowsManagement;
using Pelvera.Office.Application;

namespace App.Core
{
    /// <summary>
    /// Helps to manipulate profiles
    /// </summary>
    public class ProfileManager
    {
        #region Constants
        /// <summary>
        /// Passphrase, salt, iteration count, init vector and key size go to both EncryptData and
        /// DecryptData; changing any of them leaves existing profiles' passwords undecryptable.
        /// </summary>
        const string PassPhrase = "<PASSPHRASE>";
        const string SaltValue = "<SALT>";
        const int Iterations = 1000;
        const string InitVector = "<INIT_VECTOR_16>";
        const int KeySize = 256;
        /// <summary>
        /// Written as the credential description; only credentials carrying it, compared
        /// case-insensitively, count as profiles.
        /// </summary>
        const string ProfileDescription = "Pelvera Stored Profile";
        #endregion

        #region Methods


        /// <summary>
        /// Returns the process's default credentials when the profile is not recognised or when
        /// loading, decrypting or splitting fails, so both cases yield the same result.
        /// </summary>
        public static System.Net.ICredentials GetNetworkCredential(string profileName)
        {
            StoredCredential storedCredential = null;
            System.Net.ICredentials result = System.Net.CredentialCache.DefaultCredentials;
            string userName = string.Empty;
            string domain = string.Empty;
            if (IsProfileExists(profileName))
            {
                try
                {
                    storedCredential = new StoredCredential(profileName, StoredCredentialType.Win32Password);
                    storedCredential.Load();

                    string password;
                    // The stored password is copied out through a BSTR and then decrypted;
                    // FreeBSTR in the finally releases the unmanaged copy even if decryption
                    // throws.
                    IntPtr ssPtr = System.Runtime.InteropServices.Marshal.SecureStringToBSTR(storedCredential.Password);
                    try
                    {
                        password = System.Runtime.InteropServices.Marshal.PtrToStringBSTR(ssPtr);
                        password = Utility.AesHelper.DecryptData(password, ProfileManager.PassPhrase, ProfileManager.SaltValue, ProfileManager.Iterations, ProfileManager.InitVector, ProfileManager.KeySize);
                    }
                    finally
                    {
                        System.Runtime.InteropServices.Marshal.FreeBSTR(ssPtr);
                    }

                    string userNameAndDomain = storedCredential.UserName;
                    // The stored user name is split into user and domain; with no domain the
                    // credential is built from user name and password only.
                    CredentialNameSplitter.Split(userNameAndDomain, ref userName, ref domain);
                    if (string.IsNullOrEmpty(domain))
                        result = new System.Net.NetworkCredential(userName, password);
                    else
                        result = new System.Net.NetworkCredential(userName, password, domain);
                }
                catch (Exception exception)
                {
                    Logging.LogManager.GetInstance().WriteToLog("ProfileManagerBase", "GetNetworkCredential", profileName, exception.Message);
                }
                finally
                {
                    if (storedCredential != null)
                    {
                        storedCredential.Dispose();
                        storedCredential = null;
                    }
                }
            }
            return result;
        }

        /// <summary>
        /// Checks whether credential for the 'profile' exists
        /// </summary>
        /// <param name="profileName"></param>
        /// <returns></returns>
        public static bool IsProfileExists(string profileName)
        {
            bool result = false;
            // StoredCredential.Exists runs outside the try, so an exception from it reaches the
            // caller rather than being logged.
            if (StoredCredential.Exists(profileName, StoredCredentialType.Win32Password))
            {
                StoredCredential credential = null;
                try
                {
                    credential = new StoredCredential(profileName, StoredCredentialType.Win32Password);
                    credential.Load();

                    // A Win32Password credential with another description is not a profile, and
                    // the result stays false.
                    result = string.Equals(credential.Description, ProfileManager.ProfileDescription, StringComparison.InvariantCultureIgnoreCase);
                }
                catch (Exception exception)
                {
                    Logging.LogManager.GetInstance().WriteToLog("ProfileManagerBase", "IsProfileExists", profileName, exception.Message);
                }
                finally
                {
                    if (credential != null)
                    {
                        credential.Dispose();
                        credential = null;
                    }
                }
            }
            return result;
        }

        /// <summary>
        /// Returns list of profile names stored in Windows Credential Manager
        /// </summary>
        public static string[] GetProfiles()
        {
            // Enumerates every stored credential with filter "*" and keeps targets of the right
            // type with the marker description; an exception part-way returns the names gathered
            // so far, and with none found the result is an empty array.
            System.Collections.Generic.List<string> profileNameList = new System.Collections.Generic.List<string>();
            try
            {
                using (StoredCredentialCache storedCredentialCache = new StoredCredentialCache("*"))
                {
                    IEnumerator<StoredCredential> enumerator = storedCredentialCache.GetEnumerator();
                    while (enumerator.MoveNext())
                    {
                        if (enumerator.Current.Type == StoredCredentialType.Win32Password &&
                            string.Equals(enumerator.Current.Description, ProfileDescription, StringComparison.InvariantCultureIgnoreCase))
                        {
                            profileNameList.Add(enumerator.Current.TargetName);
                        }
                    }
                }
            }
            catch (Exception exception)
            {
                Logging.LogManager.GetInstance().WriteToLog("ProfileManagerBase", "GetProfiles", exception.Message);
            }
            profileNameList.TrimExcess();
            return profileNameList.ToArray();
        }

        /// <summary>
        /// Add a new profile, if it does not exist
        /// </summary>
        /// <param name="profileName"></param>
        /// <param name="password"></param>
        /// <returns></returns>
        public static bool AddProfile(string profileName, string password)
        {
            SecureString securePassword = null;
            StoredCredential credential = null;
            bool result = false;
            try
            {
                // Returns false without change when any Win32Password credential of that name
                // already exists, even one without the marker description.
                if (!StoredCredential.Exists(profileName, StoredCredentialType.Win32Password))
                {
                    securePassword = new SecureString();
                    // The encrypted text, not the plain password, is what gets copied character by
                    // character into the SecureString and saved.
                    password = Utility.AesHelper.EncryptData(password, ProfileManager.PassPhrase, ProfileManager.SaltValue, ProfileManager.Iterations, ProfileManager.InitVector, ProfileManager.KeySize);
                    foreach (Char ch in password)
                        securePassword.AppendChar(ch);

                    // The profile name serves as both target and user name, so
                    // GetNetworkCredential later splits the profile name itself into user and
                    // domain; the credential persists at LocalMachine scope with the marker
                    // description.
                    credential = new StoredCredential(profileName, StoredCredentialType.Win32Password,
                        profileName, securePassword, StoredCredentialPersistence.LocalMachine, ProfileManager.ProfileDescription);
                    credential.Save();
                    result = true;
                }
            }
            catch (Exception exception)
            {
                result = false;
                Logging.LogManager.GetInstance().WriteToLog("ProfileManagerBase", "AddProfile", profileName, exception.Message);
            }
            finally
            {
                // Both the credential and the SecureString are disposed whether saving succeeded
                // or not.
                if (credential != null)
                {
                    credential.Dispose();
                    credential = null;
                }
                if (securePassword != null)
                {
                    securePassword.Dispose();
                    securePassword = null;
                }
            }
            return result;
        }

        /// <summary>
        /// Updates password, if profile exists
        /// </summary>
        /// <param name="profileName"></param>
        /// <param name="password"></param>
        /// <returns></returns>
        public static bool UpdateProfile(string profileName, string password)
        {
            SecureString securePassword = null;
            StoredCredential credential = null;
            bool result = false;
            // Only a recognised profile is updated; otherwise false is returned and the store is
            // not touched.
            if (IsProfileExists(profileName))
            {
                try
                {
                    credential = new StoredCredential(profileName, StoredCredentialType.Win32Password);
                    // Loading first fills the credential's other fields before only the password
                    // is replaced and saved.
                    credential.Load();

                    securePassword = new SecureString();
                    password = Utility.AesHelper.EncryptData(password, ProfileManager.PassPhrase, ProfileManager.SaltValue, ProfileManager.Iterations, ProfileManager.InitVector, ProfileManager.KeySize);
                    foreach (Char ch in password)
                        securePassword.AppendChar(ch);

                    credential.Password = securePassword;
                    credential.Save();

                    result = true;
                }
                catch (Exception exception)
                {
                    result = false;
                    Logging.LogManager.GetInstance().WriteToLog("ProfileManagerBase", "UpdateProfile", profileName, exception.Message);
                }
                finally
                {
                    if (credential != null)
                    {
                        credential.Dispose();
                        credential = null;
                    }
                    if (securePassword != null)
                    {
                        securePassword.Dispose();
                        securePassword = null;
                    }
                }
            }
            return result;
        }
        #endregion

    }
}
