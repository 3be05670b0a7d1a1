/*
 * An installer run by setup. Install records the target and data folders, passed in as custom
 * action parameters, into the saved state. Commit later reads the data folder back from that state
 * and grants Everyone full control beneath it. Rollback and Uninstall defer to the base class.
 */
using System;
using System.IO;
using System.Collections;
using System.ComponentModel;
using System.Configuration.Install;
using System.Security.AccessControl;
using System.Security.Principal;

namespace App.Core
{
    [RunInstaller(true)]
    public class ProgramInstaller : Installer
    {
        private System.ComponentModel.IContainer components;

        public ProgramInstaller()
        {
            // This call is required by the Designer.
            InitializeComponent();
        }

        /// <summary>
        /// Performing Installation
        /// </summary>
        public override void Install(IDictionary stateSaver)
        {
            try
            {
                string target = this.Context.Parameters["target"];
                string appData = this.Context.Parameters["appdata"];

                try
                {
                    // A value that starts with one backslash and roots to just \ gets a second
                    // backslash prepended, so \server\share becomes \\server\share. Any error in
                    // this check, such as a missing parameter, is ignored.
                    if (appData.StartsWith(@"\") && Path.IsPathRooted(appData) && Path.GetPathRoot(appData) == @"\")
                        appData = @"\" + appData;
                }
                catch
                {
                }

                // Commit reads these keys back. Add throws on a key that is already present, and
                // that error surfaces as an InstallException.
                stateSaver.Add("ProgramFiles", target);
                stateSaver.Add("ProgramData", appData);
            }
            catch(Exception exc)
            {
                throw new InstallException(exc.Message);
            }
            finally
            {
                // Base Install runs in finally, so it runs even when this method is about to
                // throw.
                base.Install(stateSaver);
            }
        }


        /// <summary>
        /// Complete Installation
        /// </summary>
        public override void Commit(IDictionary  savedState)
        {
            try
            {
                // This default is used when Install saved no ProgramData entry.
                string logFolderPath = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), @"SPListM");

                if (savedState.Contains("ProgramData"))
                    logFolderPath = (string)savedState["ProgramData"];

             

                // Permissions change only when the folder exists; a missing folder is skipped
                // without error.
                if (Directory.Exists(logFolderPath))
                {
                    GrantWorldFullControl(logFolderPath);
                }
            }
            catch (Exception exc)
            {
                throw new InstallException(exc.Message);
            }
        }

      
        public override void Rollback(IDictionary savedState)
        {
            base.Rollback(savedState);
        }


        public override void Uninstall(IDictionary savedState)
        {
            base.Uninstall(savedState);
        }
        #region ACLs

       
        /// <summary>
        /// Adds an inheritable allow rule for the Everyone group. InheritOnly means the rule
        /// applies to files and subfolders under the folder but not to the folder itself.
        /// </summary>
        public void GrantWorldFullControl(string folderName)
        {
            DirectoryInfo dir = new DirectoryInfo(folderName);
            // Directory Security
            DirectorySecurity dsDir = dir.GetAccessControl();
            // FileSystem rights
            FileSystemAccessRule rule =
                new FileSystemAccessRule(new SecurityIdentifier(WellKnownSidType.WorldSid, null),
                System.Security.AccessControl.FileSystemRights.FullControl,
                InheritanceFlags.ContainerInherit | InheritanceFlags.ObjectInherit,
                System.Security.AccessControl.PropagationFlags.InheritOnly,
                System.Security.AccessControl.AccessControlType.Allow);

            // Add the FileSystemAccessRule to the security settings.
            dsDir.AddAccessRule(rule);

            // Set the access control
            dir.SetAccessControl(dsDir);
        }

        #endregion

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            components = new System.ComponentModel.Container();
        }
    }
}
