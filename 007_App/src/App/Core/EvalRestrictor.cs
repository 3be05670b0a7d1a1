/*
 * Enforces a cap on imports while the product runs as an evaluation, keeping the remaining count
 * as a four-byte integer in a file. Initialize must run first: it sets the file path and creates a
 * named system-wide semaphore. GetRemainingImports and ConsumeImport both wait on that semaphore
 * before touching the file and release it in finally, so separate processes take turns. Reading
 * seeds a new empty file with the maximum, and consuming lowers the stored count by one without
 * going below zero. Outside evaluation mode neither method opens the file.
 */
using System;
using System.IO;
using System.Threading;
using System.Security.AccessControl;
using System.Security.Principal;

namespace App.Core
{

    public static class EvalRestrictor
    {
        #region  Test Mode methods

        private static Semaphore evalSemaphore = null;
        /// <summary>
        /// The starting allowance of 2000 is written to a new count file, and ConsumeImport clamps
        /// any larger stored value down to it.
        /// </summary>
        private const int maxImportFiles = 2000;

        /// <summary>
        /// Stays empty until Initialize sets it, and both file-reading methods open this path.
        /// </summary>
        private static string countFilePath = "";

        public static int MaxImportFiles
        {
            get
            {
                return maxImportFiles;
            }
        }

        /// <summary>
        /// True while at least one import remains; outside evaluation GetRemainingImports returns
        /// 1, so this is true.
        /// </summary>
        public static bool CanImport
        {
            get
            {
                return GetRemainingImports() > 0;
            }
        }

        public static int GetRemainingImports()
        {

            int curFilesCount = 0;
            if (ProductInfo.EvalType == Pelvera.SPListM.EvalTypeEnum.Eval)
            {
                try
                {
                    evalSemaphore.WaitOne();
                    using (FileStream fileStream = File.Open(CountFilePath, FileMode.OpenOrCreate, FileAccess.ReadWrite, FileShare.Read))
                    {
                        // A four-byte file holds a single Int32 count, and the position check
                        // confirms there is data left to read. For example, a file holding 1999
                        // reports 1999 remaining.
                        if (fileStream.Length == 4 && fileStream.Length != fileStream.Position)
                        {
                            using (BinaryReader reader = new BinaryReader(fileStream))
                            {
                                curFilesCount = reader.ReadInt32();
                                reader.Close();
                            }
                        }
                        else if (fileStream.Length == 0 && fileStream.Length == fileStream.Position)
                        {
                            // A zero-length file means no count has been stored yet, so the file
                            // is seeded with the full allowance and that value is returned.
                            curFilesCount = maxImportFiles;

                            using (BinaryWriter writer = new BinaryWriter(fileStream))
                            {
                                fileStream.Position = 0;
                                writer.Write(maxImportFiles);
                                writer.Flush();
                                writer.Close();
                            }
                        }
                        else
                        {
                            // A file of any other length reports zero remaining, which makes
                            // CanImport false.
                            curFilesCount = 0;
                        }
                        fileStream.Close();
                    }
                }
                catch (Exception exc)
                {
                    // After an error, the method returns whatever count was read before it, or
                    // zero if nothing was read.
                    Logging.LogManager.GetInstance().WriteToLog("EvalRestrictor", "GetAllowedFilesCount", exc.Message);
                }
                finally
                {
                    evalSemaphore.Release();
                }
                return curFilesCount;
            }
            else
            {
                //no evaluating restrictions are needed
                return 1;
            }
        }


        public static void ConsumeImport()
        {
            if (ProductInfo.EvalType == Pelvera.SPListM.EvalTypeEnum.Eval)
            {
                int curFilesCount = 0;
                try
                {
                    evalSemaphore.WaitOne();
                    using (FileStream fileStream = File.Open(CountFilePath, FileMode.OpenOrCreate, FileAccess.ReadWrite, FileShare.Read))
                    {
                        if (fileStream.Length == 4 && fileStream.Length != fileStream.Position)
                        {
                            using (BinaryReader reader = new BinaryReader(fileStream))
                            {
                                curFilesCount = reader.ReadInt32();
                                reader.Close();
                            }
                            // A stored value above the ceiling is clamped to it before the
                            // decrement.
                            if (curFilesCount > maxImportFiles)
                            {
                                curFilesCount = maxImportFiles;
                            }
                        }
                        else
                        {
                            // An empty or wrongly sized file counts as a full allowance, so this
                            // first consume writes 1999.
                            curFilesCount = maxImportFiles;
                        }

                        // The count stops at zero: 1 becomes 0, and 0 stays 0.
                        if (curFilesCount > 0)
                        {
                            curFilesCount--;
                        }
                        else
                        {
                            curFilesCount = 0;
                        }
                    }
                    // The file is reopened with no sharing after the read handle closes, and the
                    // new count overwrites the first four bytes. The semaphore is still held here,
                    // so no other process can read between this read and write.
                    using (FileStream fileStream = File.Open(CountFilePath, FileMode.OpenOrCreate, FileAccess.ReadWrite, FileShare.None))
                    {
                        using (BinaryWriter writer = new BinaryWriter(fileStream))
                        {
                            writer.Write(curFilesCount);
                            writer.Flush();
                            writer.Close();
                        }
                    }
                }
                catch (Exception exc)
                {
                    Logging.LogManager.GetInstance().WriteToLog("EvalRestrictor", "IncrementImportFilesCount", exc.Message);
                }
                finally
                {
                    evalSemaphore.Release();
                }
            }
        }

        /// <summary>
        /// Sets the gate up for a run, after the licence check: its count file in the store's data
        /// folder and its semaphore (false when the semaphore can't be had).
        /// </summary>
        public static bool Initialize()
        {
            // The file name is appended directly to GetDataPath's result with no separator
            // inserted.
            CountFilePath = ActivityLogStore.GetDataPath() + "EvalCount.dat";
            return TryCreateSemaphore();
        }

        public static bool TryCreateSemaphore()
        {
            bool success = false;
            bool byLockCreated = false;
            SemaphoreSecurity ss = null;
            SemaphoreAccessRule sar = null;
            try
            {
                ss = new SemaphoreSecurity();
                // Grants the Everyone group full rights on the semaphore, so processes under other
                // accounts can open the same named object.
                sar = new SemaphoreAccessRule(new SecurityIdentifier(WellKnownSidType.WorldSid, null), System.Security.AccessControl.SemaphoreRights.FullControl, System.Security.AccessControl.AccessControlType.Allow);
                ss.SetAccessRule(sar);
                // An initial and maximum count of one makes the semaphore a lock held by one
                // caller at a time. If the name already exists, the existing semaphore is opened.
                // Any exception makes the method return false.
                evalSemaphore = new Semaphore(1, 1, "SPListMEvalRestriction", out byLockCreated, ss);
                success = true;
            }
            catch
            {
                success = false;
            }
            return success;
        }

        public static string CountFilePath
        {
            get
            {
                return countFilePath;
            }
            set
            {
                countFilePath = value;
            }
        }
        #endregion

    }
}
