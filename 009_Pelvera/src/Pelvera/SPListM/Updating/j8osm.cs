/*
 * Runs the per-item part of an update job. PrepareItem clears and reloads the per-item fields,
 * matches the item to a metadata row, checks required columns and evaluates the rule settings, and
 * writes a record itself whenever it returns false. ProcessItem passes the item through the hy and
 * ib gates, then deletes it, removes its attachments, or updates it and optionally uploads
 * attachments from local paths, and finally builds the record text and calls WriteRecord and
 * ReportProgress. The steps share state only through instance fields such as recordStatus,
 * recordText, recordDetails, mappingMessage, ubryP, valuesMissing and metadataRow, so a later step
 * overwrites or appends to what an earlier step left. The rename, commit, check-in and delete
 * helpers catch their exceptions, return a success flag and put any failure text into the record
 * fields.
 */
using System;
using System.IO;
using System.Data;
using System.Text;
using System.Web;
using System.Web.UI;
using System.Web.Services;
using System.Web.SessionState;
using System.Web.Security;
using System.Web.Services.Protocols;
using System.Xml.Serialization;
using Pelvera.SPListM.Updating.SPListMListManagement;
using Pelvera.SPListM.Updating.Model;

namespace Pelvera.SPListM.Updating
{
	public partial class j8osm : d, IUpdateEngine
	{
        /// <summary>
        /// Runs one item end to end: gates it (hy, then ib), then deletes it, removes its
        /// attachments or updates it according to itemAction. Items rejected by hy only set ex and are not
        /// counted or logged here.
        /// </summary>
        private void ProcessItem(App.VersionHistory.RemoteObject2 item, string itemName, double itemSize)
        {
            // updated only becomes true when it() returns true, and both catch blocks set it back
            // to false, so an update that throws is never counted as updated.
            bool updated = false;
            // hy is the first gate; a rejected item reaches none of the counters, none of the
            // record fields and not itemsDone.
            if (hy(item, itemName, itemSize))
            {
                // ib is the second gate and takes only the size; rejection here also skips every
                // counter, but unlike the hy branch it leaves ex untouched.
                if (ib(item, itemSize))
                {
                    try
                    {
                        // itemsTried is counted before any branch is chosen, so deleted, skipped,
                        // failed and missing-value items all add to it, and it is not rolled back
                        // if a later step throws.
                        itemsTried++;

                        // rulePassed is the rule outcome set by PrepareItem; when it is false the item is
                        // counted as skipped (status 20) rather than failed.
                        if (rulePassed)
                        {
                            // valuesMissing is set when required values are missing or mapping flagged a
                            // problem; such items get status -10 and no write is attempted.
                            if (valuesMissing)
                            {
                                // recordDetails is not changed here; when ubryP is set, the outer
                                // finally later appends the mapping text that explains the missing
                                // values.
                                recordStatus = -10;
                                recordText = c.s.aaw();
                            }
                            else if (itemAction == ItemActionOptions.Delete)
                            {
                                // This branch sets no status or counter of its own, so
                                // recordStatus keeps whatever iu or earlier steps leave in it.
                                iu(item);
                            }
                            else if (itemAction == ItemActionOptions.DeleteAttachments)
                            {
                                // Like the delete branch, this one sets no status or counter here.
                                RemoveAttachments(item);
                            }
                            else
                            {
                                // The update has its own try, so its failures are logged under
                                // c.s.aba() rather than c.s.abc(), and the finally below still
                                // refreshes itemId.
                                try
                                {
                                    // Update the list item
                                    item.ResetStatus();
                                    // it() returns the success flag and fills the itemId and
                                    // entryUrl fields through out parameters; ResetStatus is
                                    // called before and after it, so the attachment step starts
                                    // from a reset item status.
                                    updated = it(item, out itemId, out entryUrl);
                                    item.ResetStatus();
                                    // Attachments are only added after the metadata update, and
                                    // only in the mode compared through wu(); the folder path list
                                    // comes from attachmentPaths.
                                    if (taskSettings.Metadata.AttachmentOption && taskInputMode == c.s.wu())
                                    {
                                        // When the check on targetList fails, the attachment step is
                                        // skipped and a warning is appended instead of stopping
                                        // the update.
                                        if (targetList != null && targetList.EnableAttachments)
                                        {
                                            // AddAttachments sets no status and catches its own
                                            // errors, so whether the item counts as updated
                                            // depends only on the result of it().
                                            AddAttachments(item);
                                        }
                                        else
                                        {
                                            // The warning replaces recordDetails rather than being
                                            // joined to it, so at this point it is the only detail
                                            // text.
                                            recordDetails = c.s.aax();

                                            Logging.LogManager.GetInstance().WriteToLog(c.s.xx(), c.s.aay(), c.s.aax());
                                        }
                                    }
                                    // A successful update sets status 1 and adds currentItemSize to the running
                                    // total sizeUpdated.
                                    if (updated)
                                    {
                                        // Status 1 is the only positive status apart from the skip
                                        // status 20; both count as positive in the check near the
                                        // end of the outer finally.
                                        recordStatus = 1;

                                        sizeUpdated += currentItemSize;
                                        itemsUpdated++;
                                        // dk is incremented only on success and then decremented
                                        // at once below whenever it is positive. For example,
                                        // starting at 0, a success gives 1 and then 0 again, and a
                                        // non-update leaves it at 0; starting at 3, a non-update
                                        // leaves 2.
                                        dk++;
                                    }
                                    if (dk > 0)
                                    {
                                        dk--;
                                    }
                                    // ConsumeImport runs for every update call that did not throw,
                                    // even when it() returned false; an update that throws skips
                                    // it.
                                    App.Core.EvalRestrictor.ConsumeImport();
                                }
                                catch (System.Exception error)
                                {
                                    updated = false;

                                    // -7 is the failure status shared with the outer catch; the
                                    // exception message goes into recordDetails and the log.
                                    recordStatus = -7;

                                    recordDetails = error.Message;
                                    recordText = c.s.aaz();

                                    // Log that the list item was not updated successfully and the error message
                                    Logging.LogManager.GetInstance().WriteToLog(c.s.ri(), c.s.aba(), error.Message);
                                }
                                finally
                                {
                                    // ResetStatus runs here a third time so the item's status is
                                    // reset even when the update threw.
                                    item.ResetStatus();
                                    // itemId is refreshed in the finally block, so it holds the item's
                                    // current value even after an exception.
                                    itemId = item.Id.ToString();
                                }
                            }
                        }
                        else
                        {
                            // The rule did not pass, so nothing is written to the item and the
                            // record is marked with skip status 20.
                            updated = false;
                            recordStatus = 20;

                            recordText = c.s.abb();

                            // PrepareItem also increments itemsSkipped when a rule is not
                            // satisfied.
                            itemsSkipped++;
                        }
                    }
                    catch (System.Exception error)
                    {
                        // The update branch has its own catch, so this one handles exceptions from
                        // the missing-value, delete, attachment-removal and skip paths.
                        updated = false;

                        recordStatus = -7;
                        recordDetails = error.Message;

                        recordText = c.s.aaz();

                        // Log that the list item was not updated successfully and the error message
                        Logging.LogManager.GetInstance().WriteToLog(c.s.ri(), c.s.abc(), error.Message);
                    }
                    finally
                    {
                        // The size is added in finally, so itemsDone grows for every item that passed
                        // the gates, whether it failed or succeeded.
                        itemsDone += itemSize;
                        // ubryP means the item has a mapping or required-column message in mappingMessage;
                        // that text is appended to the item's message and recorded against the
                        // metadata row metadataRow.
                        if (ubryP)
                        {
                            // ef ensures LogFileStates() runs at most once per job, and only for the first
                            // item that actually matched a metadata row (metadataRowFound).
                            if (!ef && metadataRowFound)
                            {
                                ef = true;
                                LogFileStates();
                            }

                            // A separator from c.s.ws() is inserted only when detail text already
                            // exists and does not already end with c.s.wr(). For example, "X"
                            // becomes "X" + ws + wq + mappingMessage, while an empty recordDetails
                            // becomes wq + mappingMessage.
                            if (recordDetails != string.Empty && !recordDetails.EndsWith(c.s.wr()))
                            {
                                recordDetails += c.s.ws();
                            }
                            recordDetails = recordDetails + c.s.wq() + mappingMessage;

                            // metadataRow is null when ubryP was set because no row matched, since
                            // ResetItemState clears it and InitializeItemMetadata only assigns it
                            // for a match.
                            RecordRowMessage(metadataRow, mappingMessage);
                        }
                        // eu follows the same separator pattern but adds the text in fu with the
                        // c.s.wt() prefix; ResetItemState sets eu to false for each item.
                        if (eu)
                        {
                            if (recordDetails != string.Empty && !recordDetails.EndsWith(c.s.wr()))
                            {
                                recordDetails += c.s.ws();
                            }
                            recordDetails = recordDetails + c.s.wt() + fu;
                        }

                        // itg8QZ holds the text from jf or jc in InitializeItemMetadata, and it is
                        // added through JoinMessage with the c.s.abd() prefix.
                        if (itg8QZ != "")
                        {
                            recordDetails = JoinMessage(recordDetails, c.s.abd() + itg8QZ);
                        }

                        // Positive statuses are 1 (updated) and 20 (skipped), so both get
                        // c.s.abe() appended to recordText when any detail text is present;
                        // negative statuses never do.
                        if (recordStatus > 0 && recordDetails.Trim() != string.Empty)
                        {
                            recordText += c.s.abe();
                        }

                        // WriteRecord and ReportProgress run for every gated item, in this order, after all
                        // message text is final.
                        WriteRecord();
                        // ReportProgress also runs in PrepareItem before the item's metadata is
                        // loaded, so progress is reported once at the start of each item and again
                        // here at the end.
                        ReportProgress();
                    }
                }
            }
            else
            {
                // This method never clears ex, so it stays set after the first rejection by hy
                // unless something outside this method resets it.
                ex = true;
            }
        }
        /// <summary>
        /// Adds every path in the semicolon-separated list attachmentPaths as an attachment. A directory
        /// contributes all of its top-level files; any other entry is tried as a single file. Empty
        /// entries, for example from "a;;b" or a trailing ';', are skipped.
        /// </summary>
        private void AddAttachments(App.VersionHistory.RemoteObject2 item)
        {
            // file and directory are method-level variables so the finally block can release both
            // whichever path was taken.
            System.IO.FileInfo file = null;
            System.IO.DirectoryInfo directory = null;
            System.Text.StringBuilder messages = new System.Text.StringBuilder();
            string folderMessage = "";
            string fileMessage = string.Empty;
            try
            {
                // Collected per-file messages are merged into recordDetails once at the end, so one bad
                // file does not stop the rest of the list.
                if (!string.IsNullOrEmpty(attachmentPaths))
                {
                    // The entries are not trimmed, so a space around a ';' stays part of the path
                    // and usually makes that entry not exist.
                    string[] paths = attachmentPaths.Split(new char[] { ';' });
                    foreach (string path in paths)
                    {
                        if (!string.IsNullOrEmpty(path))
                        {
                            // Each entry is tried as a directory first; DirectoryInfo on a path
                            // that names a file reports Exists as false, so file paths fall
                            // through to the else branch.
                            directory = new System.IO.DirectoryInfo(path);
                            if (directory != null && directory.Exists)
                            {
                                // Failures in one folder come back as a message instead of an
                                // exception, so the remaining entries are still processed.
                                AddAttachmentsFromFolder(item, directory.FullName, out folderMessage);
                                if (!string.IsNullOrEmpty(folderMessage))
                                {
                                    messages.AppendLine(folderMessage);
                                }
                            }
                            else
                            {
                                file = new System.IO.FileInfo(path);

                                // AddAttachmentFile deals with missing files itself and returns a
                                // message, so the existence of the path is not checked again here.
                                fileMessage = AddAttachmentFile(item, file);

                                if (!string.IsNullOrEmpty(fileMessage))
                                {
                                    messages.AppendLine(fileMessage);
                                }
                            }
                        }
                    }
                    if (messages.Length > 0)
                    {
                        // AppendLine ends each collected message with a newline, so the joined
                        // text carries one message per line after the c.s.yt() prefix.
                        recordDetails = JoinMessage(recordDetails, c.s.yt() + messages.ToString());
                        // The whole recordDetails is logged, including any text that was already
                        // there before the attachment messages.
                        Logging.LogManager.GetInstance().WriteToLog(c.s.xx(), c.s.aav(), recordDetails);
                    }
                }
            }
            catch (System.Exception error)
            {
                // An exception in this method, such as an entry with characters that are invalid
                // in a path, stops the loop at that entry and drops the messages collected so far,
                // because the merge into recordDetails is inside the try.
                Logging.LogManager.GetInstance().WriteToLog(c.s.ry(), c.s.aav(), error.Message);
            }
            finally
            {
                file = null;
                directory = null;
            }
        }
        /// <summary>
        /// Uploads each file in folderPath through AddAttachmentFile and returns their messages in
        /// message, one per line. Directory.GetFiles without search options lists only top-level
        /// files, so subfolders are ignored. An empty folder yields c.s.aat() and a log entry, and
        /// an exception such as a missing folder yields the exception message.
        /// </summary>
        private void AddAttachmentsFromFolder(App.VersionHistory.RemoteObject2 item, string folderPath, out string message)
        {
            string[] files = null;
            string fileMessage = string.Empty;
            System.IO.FileInfo file = null;
            System.Text.StringBuilder messages = new System.Text.StringBuilder();
            try
            {
                // GetFiles throws when the folder cannot be read, which goes to the catch, so
                // message is assigned on every path.
                files = System.IO.Directory.GetFiles(folderPath);
                message = string.Empty;
                if (files != null && files.Length > 0)
                {
                    foreach (string path in files)
                    {
                        file = new System.IO.FileInfo(path);

                        fileMessage = AddAttachmentFile(item, file);

                        if (!string.IsNullOrEmpty(fileMessage))
                        {
                            messages.AppendLine(fileMessage);
                        }
                    }
                    // On success message is empty unless some files returned messages, in which
                    // case each of those messages fills one line.
                    message = messages.ToString();
                }
                else
                {
                    // An empty folder counts as a message, so the caller adds it to the item's
                    // details.
                    message = c.s.aat();
                    Logging.Logger logger = Logging.LogManager.GetInstance();
                    logger.WriteToLog(c.s.ry(), c.s.aau(), new object[] { c.s.aat(), folderPath, item.Url });
                }
            }
            catch (System.Exception error)
            {
                message = error.Message;
                Logging.LogManager.GetInstance().WriteToLog(c.s.ri(), c.s.aau(), error.Message);
            }
        }
        /// <summary>
        /// Uploads one local file to the item and returns an empty string on success, or a message
        /// when the upload returned text, the file is missing, or an exception occurred. Every
        /// non-empty message is also logged with the file path and the item URL.
        /// </summary>
        private string AddAttachmentFile(App.VersionHistory.RemoteObject2 item, System.IO.FileInfo file)
        {
            System.IO.FileStream stream = null;
            string message = string.Empty;
            byte[] content = null;
            try
            {
                if (file != null && file.Exists)
                {
                    // The file is opened read-only with FileShare.Read, so other readers can open
                    // it but writers are blocked while it is uploaded.
                    using (stream = System.IO.File.Open(file.FullName, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.Read))
                    {
                        // The byte-array upload through productService is used only when arc is set and the
                        // length fits in an int, because ReadBytes takes an int count. Larger
                        // files, or arc being false, use the stream upload instead.
                        if (int.MaxValue > stream.Length && arc)
                        {
                            using (System.IO.BinaryReader reader = new System.IO.BinaryReader(stream))
                            {
                                // ReadBytes loads the whole file into memory, which is why the
                                // length must fit in an int.
                                content = reader.ReadBytes((int)stream.Length);

                                // A non-empty return from AddAttachment is kept as the message,
                                // with the file name between c.s.xm() and c.s.aan().
                                message = productService.AddAttachment(item, file.Name, content);

                                if (!string.IsNullOrEmpty(message))
                                {
                                    message = message + c.s.xm() + file.Name + c.s.aan();
                                }
                                // The buffer reference is dropped as soon as the upload returns,
                                // before the reader and stream are disposed.
                                content = null;
                            }
                        }
                        else
                        {
                            // The open stream is passed straight to UploadItem, so the file is not
                            // read into a byte array first.
                            message = item.ItemManager.UploadItem(file.Name, stream);
                            if (!string.IsNullOrEmpty(message))
                            {
                                message = message + c.s.xm() + file.Name + c.s.aan();
                            }
                        }
                    }

                    if (!string.IsNullOrEmpty(message))
                    {
                        Logging.Logger logger = Logging.LogManager.GetInstance();
                        logger.WriteToLog(c.s.ry(), c.s.aao(), new object[] { message, file.FullName, item.Url });
                    }
                }
                else
                {
                    // The file name passes through FormatValue before being put into the message,
                    // and the message ends with c.s.wr() like the other message texts.
                    message = c.s.aap() + App.Text.TextEncoder.FormatValue(file.FullName) + c.s.wr();
                    Logging.Logger logger = Logging.LogManager.GetInstance();
                    logger.WriteToLog(c.s.ry(), c.s.aao(), new object[] { c.s.aaq(), file.FullName, item.Url });
                }
            }
            catch (System.Exception error)
            {
                // The exception text is put between the formatted file name and c.s.wr(), so the
                // record shows which file failed and why.
                message = c.s.aar() + App.Text.TextEncoder.FormatValue(file.FullName) + c.s.aas() + error.Message + c.s.wr();
                Logging.Logger logger = Logging.LogManager.GetInstance();
                logger.WriteToLog(c.s.ry(), c.s.aao(), new object[] { error.Message, file.FullName, item.Url });
            }
            finally
            {
                if (stream != null)
                {
                    stream.Dispose();
                    stream.Close();
                    stream = null;
                }
                file = null;
            }
            return message;
        }
        /// <summary>
        /// For a RemoteDocument, a non-empty name containing c.s.aab() is not applied: a note is
        /// placed in front of recordDetails and true is returned. Otherwise
        /// item.DeleteSibling(name) decides the result, and a success sets recordText. An empty or
        /// null name returns true with no change. A false result or any exception sets status -705
        /// and a c.s.aam() recordText.
        /// </summary>
        private bool ApplyItemName(App.VersionHistory.RemoteDocument item, string name)
        {
            bool succeeded = true;
            string errorMessage = string.Empty;
            try
            {
                if (!string.IsNullOrEmpty(name))
                {
                    if (name.Contains(c.s.aab()))
                    {
                        recordDetails = JoinMessage(c.s.aak() + App.Text.TextEncoder.FormatValue(name) + c.s.aah(), recordDetails);
                    }
                    else
                    {
                        succeeded = item.DeleteSibling(name);

                        if (succeeded)
                        {
                            recordText = c.s.aal() + App.Text.TextEncoder.FormatValue(name);
                        }
                    }
                }
            }
            catch (System.Web.Services.Protocols.SoapException error)
            {
                // For SOAP faults the text of the fault's detail element is recorded instead of
                // the exception message.
                errorMessage = error.Detail.InnerText;
                succeeded = false;
            }
            catch (System.Exception error)
            {
                errorMessage = error.Message;
                succeeded = false;
            }
            finally
            {
                // Because the failure fields are set in finally, a false return and a caught
                // exception produce the same -705 record; only the exception case adds
                // errorMessage to recordDetails.
                if (!succeeded)
                {
                    recordStatus = -705;
                    recordText = c.s.aam() + App.Text.TextEncoder.FormatValue(name);
                    if (errorMessage != string.Empty)
                    {
                        recordDetails = JoinMessage(recordDetails, errorMessage);
                    }
                }
            }
            return succeeded;
        }
        /// <summary>
        /// Same flow as the RemoteDocument overload but calls item.RenameTo(name) and uses the
        /// c.s.aag/aah, aai and aaj texts; a name containing c.s.aab() is only noted in
        /// recordDetails, and true is still returned.
        /// </summary>
        private bool ApplyItemName(App.VersionHistory.RemoteObject2 item, string name)
        {
            bool succeeded = true;
            string errorMessage = string.Empty;
            try
            {
                if (!string.IsNullOrEmpty(name))
                {
                    if (name.Contains(c.s.aab()))
                    {
                        recordDetails = JoinMessage(c.s.aag() + App.Text.TextEncoder.FormatValue(name) + c.s.aah(), recordDetails);
                    }
                    else
                    {
                        succeeded = item.RenameTo(name);

                        if (succeeded)
                        {
                            recordText = c.s.aai() + App.Text.TextEncoder.FormatValue(name);
                        }
                    }
                }
            }
            catch (System.Web.Services.Protocols.SoapException error)
            {
                errorMessage = error.Detail.InnerText;
                succeeded = false;
            }
            catch (System.Exception error)
            {
                errorMessage = error.Message;
                succeeded = false;
            }
            finally
            {
                if (!succeeded)
                {
                    recordStatus = -705;
                    recordText = c.s.aaj() + App.Text.TextEncoder.FormatValue(name);
                    if (errorMessage != string.Empty)
                    {
                        recordDetails = JoinMessage(recordDetails, errorMessage);
                    }
                }
            }

            return succeeded;
        }
        /// <summary>
        /// Same flow again for RemoteObject items, calling item.RenameTo(name) and using the
        /// c.s.aac/aad, aae and aaf texts; an empty name is a success with no call made.
        /// </summary>
        private bool ApplyItemName(App.VersionHistory.RemoteObject item, string name)
        {
            bool succeeded = true;
            string errorMessage = string.Empty;
            try
            {
                if (!string.IsNullOrEmpty(name))
                {
                    if (name.Contains(c.s.aab()))
                    {
                        recordDetails = JoinMessage(c.s.aac() + App.Text.TextEncoder.FormatValue(name) + c.s.aad(), recordDetails);
                    }
                    else
                    {
                        succeeded = item.RenameTo(name);

                        if (succeeded)
                        {
                            recordText = c.s.aae() + App.Text.TextEncoder.FormatValue(name);
                        }
                    }
                }
            }
            catch (System.Web.Services.Protocols.SoapException error)
            {
                errorMessage = error.Detail.InnerText;
                succeeded = false;
            }
            catch (System.Exception error)
            {
                errorMessage = error.Message;
                succeeded = false;
            }
            finally
            {
                if (!succeeded)
                {
                    recordStatus = -705;
                    recordText = c.s.aaf() + App.Text.TextEncoder.FormatValue(name);
                    if (errorMessage != string.Empty)
                    {
                        recordDetails = JoinMessage(recordDetails, errorMessage);
                    }
                }
            }
            return succeeded;
        }

        /// <summary>
        /// Commits a checked-out file that is not yet committed. When file approval is on and
        /// productService.aqv holds, approval is set to Pending with comment fx before the commit.
        /// </summary>
        private bool FinalizeFileItem(App.VersionHistory.RemoteDocument item)
        {
            bool succeeded = true;
            // When the item does not exist or has no CheckedOutTo value nothing is done and true
            // is returned.
            if (item.Exists() && !string.IsNullOrEmpty(item.CheckedOutTo))
            {
                // All four conditions must hold; the approval status sent is always Pending,
                // whatever FileContentApprovalStatus is set to, as long as it is not None.
                if (productService != null && productService.HasPermission && targetList.EnableModeration && taskSettings.Metadata.FileContentApprovalStatus != ContentApprovalStatusOptions.None)
                {
                    SPMetadataUpdateDetails details = new SPMetadataUpdateDetails();
                    details.UpdateType = SPMetadataUpdateType.UpdateApprovalStatus;
                    details.ApprovalStatusType = SPContentApprovalStatusType.Pending;
                    details.Comment = fx;

                    // The result of UpdateFileMetadata is not checked, and this method has no try,
                    // so an exception here reaches the caller before CommitFile runs.
                    productService.UpdateFileMetadata(item.ServerUrl, details);
                }
                // CommitFile writes its own failure text into recordDetails, so the caller only
                // needs the returned flag.
                succeeded = CommitFile(item);
            }
            return succeeded;
        }
        // Initialize all item-related variables to their default values
        private void ResetItemState()
        {
            // rulePassed starts false, so an item is processed only when PrepareItem's rule logic
            // passes it explicitly.
            rulePassed = false;
            valuesMissing = false;
            er = false;
            metadataRowFound = false;
            ubryP = false;
            eu = false;
            ev = false;
            fs = "";

            // qPBhn and fc start at the current UTC time and fb and fd at DateTime.MinValue for
            // each item.
            qPBhn = System.DateTime.UtcNow;
            fb = System.DateTime.MinValue;
            fc = System.DateTime.UtcNow;
            fd = System.DateTime.MinValue;

            // fp and fq are both reset to the same c.s.vf() value, while fr and Lg3ShZ are
            // cleared.
            fp = c.s.vf();
            fr = string.Empty;
            fq = c.s.vf();
            Lg3ShZ = string.Empty;

            mappingMessage = "";
            fu = "";

            // Clearing metadataRow means no row from the previous item can reach RecordRowMessage
            // for this one.
            metadataRow = null;

            // Reset the content approval status and comments
            fw = SPContentApprovalStatusType.Pending;
            fx = "";

            // itg8QZ is cleared so the approval text of one item cannot be appended to the next
            // item's details.
            itg8QZ = "";
        }

        /// <summary>
        /// Returns the metadata rows for itemKey, or null. With IsBatchFileUsedAsLookupFile the
        /// first row of metadataRows is returned whatever the key; otherwise a DataTable.Select
        /// filter built from c.s.zz() picks the rows. With no metadataRows and input mode c.s.sb(),
        /// the first batch row is used. Exceptions are logged with the key and give null; for
        /// example an empty metadataRows table in lookup mode makes Rows[0] throw.
        /// </summary>
        private System.Data.DataRow[] GetMetadataRows(string itemKey)
        {
            System.Data.DataRow[] rows = null;

            try
            {
                if (metadataRows != null)
                {
                    if (taskSettings.IsBatchFileUsedAsLookupFile)
                    {
                        rows = new System.Data.DataRow[] { metadataRows.Rows[0] };
                    }
                    else
                    {
                        // The key passes through FormatValue before it is put into the filter
                        // expression; Select returns an empty array, not null, when no row
                        // matches, so callers check both.
                        rows = metadataRows.Select(string.Format(c.s.zz(), App.Text.TextEncoder.FormatValue(itemKey)));
                    }
                }
                else if (taskInputMode == c.s.sb() && batchRows != null && batchRows.Rows.Count > 0)
                {
                    rows = new System.Data.DataRow[] { batchRows.Rows[0] };
                }
            }
            catch (System.Exception error)
            {
                Logging.Logger logger = Logging.LogManager.GetInstance();
                logger.WriteToLog(c.s.ry(), c.s.aaa(), new object[] { error.Message, itemKey });
            }

            return rows;
        }

        /// <summary>
        /// Matches the item to its batch row (metadataRowFound, metadataRow), flags unmatched items when a batch file
        /// exists (ubryP), maps values, and works out the folder approval status and comment.
        /// Delete jobs skip everything after the item is loaded.
        /// </summary>
        private void InitializeItemMetadata(App.VersionHistory.RemoteObject item, bool useFileItem)
        {
            System.Data.DataRow[] rows = null;
            // The item's FullUrl is the key that matches it to a metadata row.
            rows = GetMetadataRows(item.FullUrl);

            // The two branches differ only in that this input mode loads the matched row through
            // LoadCurrentRow.
            if (taskInputMode == c.s.wu())
            {
                if (rows != null && rows.Length != 0)
                {
                    metadataRowFound = true;
                    metadataRow = rows[0];
                    LoadCurrentRow(metadataRow);
                }
                else if (metadataRows != null)
                {
                    // ubryP is set for an unmatched item only when metadataRows exists; with no
                    // batch table an unmatched item is not flagged.
                    metadataRowFound = false;
                    ubryP = true;
                }

                FillItemProperties(KUZEz, fe, 0d, ff, Rvpqe, fh, "", WEw05, fg, qnBPAZ, AXP7rZ, true);
            }
            else
            {
                if (rows != null && rows.Length != 0)
                {
                    metadataRowFound = true;
                    metadataRow = rows[0];
                }
                else if (metadataRows != null)
                {
                    metadataRowFound = false;
                    ubryP = true;
                }

                FillItemProperties(KUZEz, fe, 0d, ff, Rvpqe, fh, "", WEw05, fg, qnBPAZ, AXP7rZ, true);
            }

            // useFileItem selects the item's XmlRequest as the source for column values, mapping
            // and content type instead of the item itself.
            if (useFileItem)
            {
                FillFileColumnValues(item.XmlRequest);
            }
            else
            {
                FillColumnValues(item);
            }

            // For delete jobs mapping, iz, ja, the approval settings, content type and system
            // values are all skipped, so only the column values loaded above are available.
            if (itemAction != ItemActionOptions.Delete)
            {
                if (useFileItem)
                {
                    Hd6Am(item.XmlRequest, true);
                }
                else
                {
                    Hd6Am(item);
                }

                if (metadataRowFound && metadataRow != null)
                {
                    if (useFileItem)
                    {
                        // MapMetadataRow overwrites valuesMissing through its out parameter;
                        // AddMissingRequiredColumns runs later in PrepareItem and can only turn it
                        // on, never off.
                        mappingMessage = MapMetadataRow(item.XmlRequest, metadataRow, out valuesMissing, true);
                    }
                    else
                    {
                        mappingMessage = MapMetadataRow(item, metadataRow, out valuesMissing);
                    }

                    // A non-empty mapping message keeps or sets ubryP, so ProcessItem later
                    // appends the message and records it against the row.
                    ubryP = ubryP || mappingMessage != string.Empty;
                }

                iz(item);
                ja(item);

                itg8QZ = "";
                // A non-empty result from jf skips the whole approval block below, so fw and fx
                // keep their reset values of Pending and "".
                itg8QZ = jf(false);

                try
                {
                    // Determine the folder approval status
                    if (itg8QZ == "")
                    {
                        switch (taskSettings.Metadata.FolderContentApprovalStatus)
                        {
                            // None leaves the status at Pending and clears both the message and
                            // the comment.
                            case ContentApprovalStatusOptions.None:
                                itg8QZ = "";
                                fw = SPContentApprovalStatusType.Pending;
                                fx = "";
                                break;
                            case ContentApprovalStatusOptions.MetadataFileColumn:
                                // With the column option, jc sets fw from the column's value, or
                                // itg8QZ when it names no status. With no matching row, nothing changes.
                                if (rows != null && rows.Length != 0)
                                {
                                    // The column is read from the first matched row; if the column
                                    // is missing, the indexer throws and the catch below logs it,
                                    // which also skips SetContentType and PrepareSystemValues.
                                    itg8QZ = jc(rows[0][taskSettings.Metadata.FolderContentApprovalStatusColumnName].ToString(), true);
                                    fx = "";
                                }
                                break;
                            default:
                                itg8QZ = "";
                                // This cast depends on every other ContentApprovalStatusOptions
                                // value having the same number as the matching
                                // SPContentApprovalStatusType value.
                                fw = (SPContentApprovalStatusType)taskSettings.Metadata.FolderContentApprovalStatus;
                                fx = "";
                                break;
                        }

                        // Determine the approval comment
                        if (taskSettings.Metadata.FolderContentApprovalStatus != ContentApprovalStatusOptions.None)
                        {
                            // The comment is only worked out when a folder approval status is
                            // configured; with None fx stays empty from the switch above.
                            switch (taskSettings.Metadata.FolderApproverCommentsOption)
                            {
                                case ApproverCommentOptions.None:
                                    fx = "";
                                    break;
                                case ApproverCommentOptions.MetadataFileColumn:
                                    if (rows != null && rows.Length != 0)
                                    {
                                        // In this case FolderContentApprovalStatusComment holds a
                                        // column name, whereas the default case uses the same
                                        // setting as the comment text itself.
                                        fx = rows[0][taskSettings.Metadata.FolderContentApprovalStatusComment].ToString();
                                    }
                                    break;
                                default:
                                    fx = taskSettings.Metadata.FolderContentApprovalStatusComment;
                                    break;
                            }
                        }
                    }

                    // The item's content type, system dates and users.
                    SetContentType(useFileItem ? (App.SharePoint.Sync.IRemoteObject)item.XmlRequest : item, useFileItem);
                    PrepareSystemValues(useFileItem);
                }
                catch (System.Exception error)
                {
                    // An exception here is logged and the item carries on with whatever values had
                    // been set before it.
                    Logging.Logger logger = Logging.LogManager.GetInstance();
                    logger.WriteToLog(c.s.ry(), c.s.zx(), new object[] { c.s.zy(), error.Message });
                }
            }

            rows = null;
        }
        /// <summary>
        /// Marks the item as failing (valuesMissing) when a required column in the requiredFields set has no default
        /// value, is not mapped in eb.ars, and is empty on the item. Each such column is added to
        /// the message in mappingMessage.
        /// </summary>
        private void AddMissingRequiredColumns(App.VersionHistory.RemoteObject item)
        {
            // The c.s.ws() separator is added once, before the loop, if earlier mapping text
            // exists and does not end with c.s.wr().
            if (mappingMessage != string.Empty && !mappingMessage.EndsWith(c.s.wr()))
            {
                mappingMessage += c.s.ws();
            }

            try
            {
                if (requiredFields != null)
                {
                    // If targetList is null, this loop throws and the catch logs it, so no
                    // required column is checked for this item.
                    foreach (App.VersionHistory.SharePointField column in targetList.Fields)
                    {
                        // A column counts as missing only if it is editable, listed in
                        // requiredFields, has an empty default, is not a mapping target in eb.ars,
                        // and is empty on the item; a null DefaultValue does not match
                        // string.Empty.
                        if (column != null && column.IsEditable
                            && requiredFields.Contains(column.InternalName) && column.DefaultValue == string.Empty
                            && !eb.ars.ContainsValue(column) && item != null && IsColumnValueEmpty(item, column.InternalName))
                        {
                            valuesMissing = true;

                            // Between missing columns the separator is c.s.wr(), unlike the
                            // c.s.ws() used before the loop.
                            if (mappingMessage != string.Empty && !mappingMessage.EndsWith(c.s.wr()))
                            {
                                mappingMessage += c.s.wr();
                            }

                            // Each missing column adds its display name between c.s.tq() and
                            // c.s.zu(). For example, missing columns A and B give tq+A+zu, then
                            // wr, then tq+B+zu.
                            mappingMessage = mappingMessage + c.s.tq() + column.DisplayName + c.s.zu();
                            ubryP = ubryP || mappingMessage != string.Empty;
                        }
                    }
                }
            }
            catch (System.Exception error)
            {
                Logging.Logger logger = Logging.LogManager.GetInstance();
                logger.WriteToLog(c.s.ri(), c.s.zv(), new object[] { c.s.zw(), error.Message });
            }
        }
        /// <summary>
        /// Returns true when the column value is null or converts to an empty string, and also when
        /// reading it throws, for example for a column the item's Values does not hold; the
        /// exception is logged.
        /// </summary>
        private bool IsColumnValueEmpty(App.VersionHistory.RemoteObject item, string columnName)
        {
            bool isEmpty = true;
            try
            {
                isEmpty = item.Values[columnName] == null || string.IsNullOrEmpty(item.Values[columnName].ToString());
            }
            catch (System.Exception error)
            {
                isEmpty = true;
                Logging.LogManager.GetInstance().WriteToLog(c.s.uv(), c.s.zt(), error.Message);
            }
            return isEmpty;
        }

        /// <summary>
        /// Sets newItemName from the zq() column of the lookup row, or to an empty string when there is
        /// no row or column. DBNull becomes an empty string. On an exception, newItemName keeps its
        /// previous value.
        /// </summary>
        private void ReadLookupColumnValue(string itemKey)
        {
            System.Data.DataRow[] rows = null;

            System.Data.DataRow row = null;

            try
            {
                // hu supplies the rows here, whereas ReadMetadataColumnValue uses GetMetadataRows.
                rows = hu(itemKey);

                if (rows != null && rows.Length != 0)
                {
                    row = rows[0];
                }

                // IndexOf returns -1 when the row's table has no c.s.zq() column, so a missing
                // column gives an empty name instead of an exception.
                if (row != null && row.Table.Columns.IndexOf(c.s.zq()) != -1)
                {
                    newItemName = System.DBNull.Value.Equals(row[c.s.zq()]) ? "" : row[c.s.zq()].ToString();
                }
                else
                {
                    newItemName = string.Empty;
                }
            }
            catch (System.Exception error)
            {
                Logging.Logger logger = Logging.LogManager.GetInstance();
                logger.WriteToLog(c.s.ry(), c.s.zs(), new object[] { error.Message, itemKey });
            }
            finally
            {
                rows = null;
                row = null;
            }
        }

        /// <summary>
        /// Same as ReadLookupColumnValue but with rows from GetMetadataRows, so in lookup-file mode
        /// the first row is used whatever the key; no row, no column or DBNull gives an empty
        /// newItemName, and an exception leaves it unchanged.
        /// </summary>
        private void ReadMetadataColumnValue(string itemKey)
        {
            System.Data.DataRow[] rows = null;

            System.Data.DataRow row = null;

            try
            {
                rows = GetMetadataRows(itemKey);

                if (rows != null && rows.Length != 0)
                {
                    row = rows[0];
                }

                if (row != null && row.Table.Columns.IndexOf(c.s.zq()) != -1)
                {
                    newItemName = System.DBNull.Value.Equals(row[c.s.zq()]) ? "" : row[c.s.zq()].ToString();
                }
                else
                {
                    newItemName = string.Empty;
                }
            }
            catch (System.Exception error)
            {
                Logging.Logger logger = Logging.LogManager.GetInstance();
                logger.WriteToLog(c.s.ry(), c.s.zr(), new object[] { error.Message, itemKey });
            }
            finally
            {
                rows = null;
                row = null;
            }
        }

        /// <summary>
        /// Resets and loads the per-item state, then decides from the rules whether to process the
        /// item. Returns false for skipped, rule-error and valuesMissing items, after WriteRecord has recorded them.
        /// </summary>
        private bool PrepareItem(App.VersionHistory.RemoteObject item, string itemName, bool useFileItem)
        {
            item.FullUrl.ToString();

            // Set item-related variables to their default values
            ResetItemState();

            gj(item);
            ht(item, useFileItem);

            // Each item's record starts with status 0, empty texts and the current local time;
            // later steps change these fields.
            recordOperation = c.s.wm();
            recordUrl = item.FullUrl;
            recordStatus = 0;
            recordDetails = "";
            recordText = "";
            recordTime = System.DateTime.Now;

            // Progress is reported before any metadata work, so the item shows as started even if
            // later steps take long.
            ReportProgress();
            // The current row is cleared before InitializeItemMetadata, which may load a new one
            // through LoadCurrentRow.
            ClearCurrentRow();

            if (useFileItem)
            {
                InitializeItemMetadata(item, true);
            }
            else
            {
                InitializeItemMetadata(item, false);
            }

            // This check runs after mapping, so it can only add missing columns to what
            // MapMetadataRow already reported.
            AddMissingRequiredColumns(item);

            // ruleResult starts as ErrorOccurred, which is the outcome used when rules are
            // configured but umLokZ is off.
            MetadataRuleValidationResult ruleResult = MetadataRuleValidationResult.ErrorOccurred;
            string ruleMessage = "";

            // Determine whether the item should be processed based on the rule settings
            if (fy || ZISES)
            {
                if (umLokZ)
                {
                    ruleResult = ValidateMetadataRule(out ruleMessage);
                    if (ruleResult == MetadataRuleValidationResult.Satisfied)
                    {
                        // Satisfied rules proceed only if import-on-satisfied is set in the rule
                        // settings that apply to this job, chosen as for unsatisfied rules.
                        if ((taskInputMode == c.s.sb() && itemAction == ItemActionOptions.Delete) ? taskSettings.DeleteRuleSettings.ImportIfRuleSatisfied : taskSettings.UpdateRuleSettings.ImportIfRuleSatisfied)
                        {
                            rulePassed = true;
                        }
                    }
                    else if (ruleResult == MetadataRuleValidationResult.NotSatisfied)
                    {
                        // An unsatisfied rule passes when the chosen ImportIfRuleSatisfied is
                        // false. For example, in an update job with it true, Satisfied passes and
                        // NotSatisfied is skipped with status 20; with it false the outcomes are
                        // reversed.
                        if (taskInputMode == c.s.sb())
                        {
                            if (itemAction == ItemActionOptions.Delete)
                            {
                                if (!taskSettings.DeleteRuleSettings.ImportIfRuleSatisfied)
                                {
                                    rulePassed = true;
                                }
                            }
                            else if (!taskSettings.UpdateRuleSettings.ImportIfRuleSatisfied)
                            {
                                rulePassed = true;
                            }
                        }
                        else if (!taskSettings.UpdateRuleSettings.ImportIfRuleSatisfied)
                        {
                            rulePassed = true;
                        }
                    }
                    else if (ruleResult == MetadataRuleValidationResult.ErrorOccurred)
                    {
                        // A rule error never passes the item; it is recorded with status -704
                        // below and not counted as skipped.
                        rulePassed = false;
                    }
                }
                else
                {
                    // When rules are configured but umLokZ is off, ruleResult stays ErrorOccurred,
                    // so rulePassed stays false and the item gets status -704 with the message ruleDisplayText.
                    umLokZ = false;
                }
            }
            else
            {
                rulePassed = true;
            }

            if (!rulePassed)
            {
                // Error outcomes get -704 and keep itemsSkipped unchanged; the detail text is the
                // rule message when a rule was evaluated, else ruleDisplayText.
                if (ruleResult == MetadataRuleValidationResult.ErrorOccurred)
                {
                    recordStatus = -704;
                    recordText = c.s.zk();
                    if (umLokZ)
                    {
                        recordDetails = ruleMessage;
                    }
                    else
                    {
                        recordDetails = ruleDisplayText;
                    }
                }
                else
                {
                    // A rule that ran but led to no import is a skip: status 20 and one more in
                    // itemsSkipped.
                    recordStatus = 20;
                    recordText = c.s.zl();
                    itemsSkipped++;
                }
            }

            // A valuesMissing item that was not already skipped or in error gets status -10 here, and is
            // never sent on for processing.
            if (nameTooLong && recordText == "")
            {
                // recordText is empty here only when no rule status was written above, so a rule
                // skip or error takes precedence and nameTooLong does not overwrite it.
                recordStatus = -10;
                recordText = c.s.zm();
                recordText += c.s.zn();
            }

            // Only a failed rule or nameTooLong returns false; valuesMissing alone does not, and
            // ProcessItem gives such items status -10.
            if (!rulePassed || nameTooLong)
            {
                // For an item with no matching row in an existing batch table, the mapping message
                // gets the prefix c.s.zo() if values are missing or c.s.zp() otherwise.
                if (ubryP && !metadataRowFound && metadataRows != null)
                {
                    if (valuesMissing)
                    {
                        mappingMessage = JoinMessage(c.s.zo(), mappingMessage);
                    }
                    else
                    {
                        mappingMessage = JoinMessage(c.s.zp(), mappingMessage);
                    }
                }

                // The record is written here because false is returned and the item goes no
                // further in this flow.
                WriteRecord();
                return false;
            }

            return true;
        }

        /// <summary>
        /// Saves the document's properties through SaveProperties; a false result or an exception
        /// replaces recordDetails with c.s.zj() and adds the error text after c.s.zd().
        /// recordStatus is not changed.
        /// </summary>
        private bool CommitFile(App.VersionHistory.RemoteDocument item)
        {
            bool succeeded = true;

            string errorMessage = string.Empty;

            try
            {
                succeeded = item.SaveProperties();
            }
            catch (System.Exception error)
            {
                errorMessage = error.Message;
                succeeded = false;
            }
            finally
            {
                if (!succeeded)
                {
                    recordDetails = c.s.zj();

                    if (errorMessage != string.Empty)
                    {
                        recordDetails = recordDetails + c.s.zd() + errorMessage;
                    }
                }
            }
            return succeeded;
        }
        /// <summary>
        /// Forces a check-in with checkInComment; a false result or an exception replaces
        /// recordDetails with c.s.zi(), and SOAP faults contribute the text of their detail
        /// element.
        /// </summary>
        private bool SubmitItem(App.VersionHistory.RemoteDocument item)
        {
            bool succeeded = true;

            string errorMessage = string.Empty;

            try
            {
                succeeded = item.ForceCheckIn(checkInComment);
            }
            catch (System.Web.Services.Protocols.SoapException error)
            {
                errorMessage = error.Detail.InnerText;
                succeeded = false;
            }
            catch (System.Exception error)
            {
                errorMessage = error.Message;
                succeeded = false;
            }
            finally
            {
                if (!succeeded)
                {
                    recordDetails = c.s.zi();

                    if (errorMessage != string.Empty)
                    {
                        recordDetails = recordDetails + c.s.zd() + errorMessage;
                    }
                }
            }
            return succeeded;
        }
        /// <summary>
        /// Checks in with the second argument true and, on any exception, retries once with false.
        /// A successful retry returns true and leaves recordDetails alone; if both attempts fail,
        /// recordDetails gets c.s.zh() and the first error message.
        /// </summary>
        private bool ApplyMetadataWithFallback(App.VersionHistory.RemoteDocument item)
        {
            bool succeeded = true;
            string errorMessage = string.Empty;
            string metadata = "";

            try
            {
                if (!string.IsNullOrEmpty(checkInComment))
                {
                    // With an empty checkInComment the first attempt sends an empty string, but
                    // the retry below calls xNtNZZ whatever the comment is.
                    metadata = xNtNZZ(checkInComment, true);
                }

                // Only an exception counts as failure, since CheckIn returns nothing that is
                // checked here.
                item.CheckIn(metadata, true);
            }
            catch (System.Exception error)
            {
                errorMessage = error.Message;
                succeeded = false;

                // Retry without the first option
                metadata = xNtNZZ(checkInComment, false);
                try
                {
                    item.CheckIn(metadata, false);
                    succeeded = true;
                }
                catch (System.Exception)
                {
                    succeeded = false;
                }
            }
            finally
            {
                if (!succeeded)
                {
                    recordDetails = c.s.zh();
                    if (errorMessage != string.Empty)
                    {
                        recordDetails = recordDetails + c.s.zd() + errorMessage;
                    }
                }
            }
            return succeeded;
        }
        /// <summary>
        /// A single check-in attempt with xNtNZZ(checkInComment, false); on an exception the error
        /// is logged and recordDetails is replaced with c.s.zg() followed by the message.
        /// </summary>
        private bool ApplyMetadata(App.VersionHistory.RemoteDocument item)
        {
            bool succeeded = true;
            string errorMessage = string.Empty;
            string metadata = "";

            try
            {
                if (!string.IsNullOrEmpty(checkInComment))
                {
                    metadata = xNtNZZ(checkInComment, false);
                }

                item.CheckIn(metadata);
            }
            catch (System.Exception error)
            {
                errorMessage = error.Message;
                succeeded = false;
                Logging.LogManager.GetInstance().WriteToLog(c.s.xx(), c.s.zf(), error.Message);
            }
            finally
            {
                if (!succeeded)
                {
                    recordDetails = c.s.zg();
                    if (errorMessage != string.Empty)
                    {
                        recordDetails = recordDetails + c.s.zd() + errorMessage;
                    }
                }
            }
            return succeeded;
        }

        /// <summary>
        /// Deletes the document and updates the record fields to describe the delete: operation
        /// c.s.zb(), the item's ServerUrl and the current time, set before the call so they hold
        /// even if it fails. On success dq grows by one, recordDetails is cleared, recordText
        /// becomes c.s.ze() and an import is consumed; recordStatus is never set here.
        /// </summary>
        private bool RunItemAction(App.VersionHistory.RemoteDocument item)
        {
            bool succeeded = true;
            string errorMessage = string.Empty;
            try
            {
                recordTime = System.DateTime.Now;
                recordOperation = c.s.zb();
                recordUrl = item.ServerUrl;

                // ResetStatus runs before Delete, the same as around the update call in
                // ProcessItem.
                item.ResetStatus();
                succeeded = item.Delete();
            }
            catch (System.Exception error)
            {
                errorMessage = error.Message;
                succeeded = false;
            }
            finally
            {
                if (!succeeded)
                {
                    recordDetails = c.s.zc();
                    if (errorMessage != string.Empty)
                    {
                        recordDetails = recordDetails + c.s.zd() + errorMessage;
                    }
                }
                else
                {
                    dq++;
                    recordDetails = "";
                    recordText = c.s.ze();

                    // An import is consumed only when Delete returns true; a failed or throwing
                    // delete consumes nothing.
                    App.Core.EvalRestrictor.ConsumeImport();
                }
            }
            return succeeded;
        }
    }
}
