// Updater's per-row half, moved out of Updater.cs and kept out of the build: a second copy of the engine's steps (README: files left out).
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Net;
using System.Reflection;
using System.Web;
using System.Web.Services.Protocols;
using Pelvera.Office.SharePoint.Remoting;
using Pelvera.SPListM.Updating.Model;
using Pelvera.SPListM.Updating.SPListMListManagement;

namespace Pelvera.SPListM.Updating
{
    public partial class Updater : BaseSPListM, ITaskRunner
    {
        private bool HasList
        {
            get { return true; }
        }

        /// <summary>
        /// The null test comes first so that IsEnabled is never read on a missing updater.
        /// GetWebContext sets folderUpdater to null when creating it fails, so this reads false
        /// after such a failure.
        /// </summary>
        private bool isFolderUpdaterEnabled
        {
            get { return folderUpdater != null && folderUpdater.IsEnabled; }
        }

        /// <summary>
        /// Gate shared by process and processFolder: the application must be running, hasParam must
        /// be set and noParam must be clear. If any of the three fails, the action switch is
        /// skipped entirely.
        /// </summary>
        private bool inAppContext
        {
            get { return ApplicationState.IsRunning() && hasParam && !noParam; }
        }

        /// <summary>
        /// Runs one row's list-item action, and only when inAppContext holds; otherwise it does
        /// nothing and writes no record. Each branch either hands the row to UpdateItem or
        /// CreateNewItem, or sets status, message and details itself and then calls WriteLogRecord.
        /// The catch only logs ex.Message. No record is written there, so a row that throws keeps
        /// whatever status the branch had set before the throw. Actions with no case here fall out
        /// of the switch untouched.
        /// </summary>
        private void process(ItemActionOptions action, ListItemCollection targetData)
        {
            try
            {
                if (inAppContext)
                {
                    switch (action)
                    {
                        case ItemActionOptions.Update:
                            UpdateItem(targetData, targetList, 1.0);
                            break;
                        case ItemActionOptions.UpdateAll:
                            UpdateItem(targetData, targetList, 1.0);
                            break;
                        case ItemActionOptions.UpdateOrCreate:
                            // An empty match set sends the row to CreateNewItem, which builds the
                            // new item from the collection's list fields. A non-empty one is
                            // updated in place with a progress step of 1.0.
                            if (targetData == null || !targetData.HasItems())
                            {
                                CreateNewItem(targetData, targetData.GetListFields());
                            }
                            else
                            {
                                UpdateItem(targetData, targetList, 1.0);
                            }

                            break;
                        case ItemActionOptions.Delete:
                        // Delete and DeleteAttachments share one path. With nothing matched, the
                        // row is recorded as skipped with status -702 and logged at info level,
                        // and errorCount is left alone.
                        case ItemActionOptions.DeleteAttachments:
                            if (targetData == null || !targetData.HasItems())
                            {
                                // In this file, -702 is paired with Message.SKIPPED in every
                                // no-match branch, both for items and for folders.
                                status = -702;
                                message = Message.SKIPPED;
                                details = Message.NO_MATCHING;
                                LogManager.GetInstance().WriteToLog(Message.UPDATER_SOURCE, Message.STATUS_INFO, Message.NO_MATCHING);
                                WriteLogRecord();
                            }
                            else
                            {
                                UpdateItem(targetData, targetList, 1.0);
                            }

                            break;
                        case ItemActionOptions.CreateNew:
                            CreateNewItem(targetData, targetData.GetListFields());
                            break;
                        case ItemActionOptions.DeleteAll:
                            // deleteAllDelCount goes up once per call that has matches, not once
                            // per deleted item. DeleteAllItems runs before the record is written,
                            // so the record reflects the state after deletion.
                            if (targetData.HasItems())
                            {
                                deleteAllDelCount++;
                                DeleteAllItems(targetData);
                                WriteLogRecord();
                            }
                            else
                            {
                                status = -702;
                                message = Message.SKIPPED;
                                details = Message.NO_MATCHING;
                                LogManager.GetInstance().WriteToLog(Message.UPDATER_SOURCE, Message.STATUS_INFO, Message.NO_MATCHING);
                                WriteLogRecord();
                            }

                            break;
                        case ItemActionOptions.None:
                            // An undefined action is recorded with status -7 and an error message.
                            // The details join the two message parts with Blank, and the log line
                            // uses the same text at info level.
                            status = -7;
                            message = Message.ERROR;
                            details = Message.ACTION_UNDEFINED + Blank + Message.ACTION_REQUIRED;
                            LogManager.GetInstance().WriteToLog(Message.UPDATER_SOURCE, Message.STATUS_INFO,
                                Message.ACTION_UNDEFINED + Blank + Message.ACTION_REQUIRED);
                            WriteLogRecord();
                            break;
                    }
                }
            }
            catch (Exception ex)
            {
                LogManager.GetInstance().WriteToLog(Message.UPDATER_SOURCE, Message.STATUS_INFO, ex.Message);
            }
        }

        /// <summary>
        /// Folder counterpart of process, behind the same inAppContext gate. Update,
        /// UpdateOrCreate, UpdateAll and Delete all go to UpdateFolders with a progress step of
        /// 1.0. Exceptions are only logged under the folder status source. DeleteAttachments has no
        /// case here, so it does nothing for folders.
        /// </summary>
        private void processFolder(ItemActionOptions action, FolderCollection targetData)
        {
            try
            {
                if (inAppContext)
                {
                    switch (action)
                    {
                        case ItemActionOptions.Update:
                        case ItemActionOptions.UpdateOrCreate:
                        case ItemActionOptions.UpdateAll:
                        case ItemActionOptions.Delete:
                            UpdateFolders(targetData, targetList, 1.0);
                            break;
                        case ItemActionOptions.CreateNew:
                            // CreateNew differs from the update branches only in clearing
                            // isFolderExist before the shared UpdateFolders call.
                            isFolderExist = false;
                            UpdateFolders(targetData, targetList, 1.0);
                            break;
                        case ItemActionOptions.DeleteAll:
                            // Same counting rule as the item DeleteAll: one increment per call
                            // with matches. A call with no folders is recorded as skipped using
                            // the folder-specific no-match text.
                            if (targetData.HasItems())
                            {
                                deleteAllDelCount++;
                                DeleteAllFolders(targetData);
                                WriteLogRecord();
                            }
                            else
                            {
                                status = -702;
                                message = Message.SKIPPED;
                                details = Message.NO_MATCHING_FOLDER;
                                LogManager.GetInstance().WriteToLog(Message.UPDATER_SOURCE, Message.STATUS_INFO_FOLDER, Message.NO_MATCHING_FOLDER);
                                WriteLogRecord();
                            }

                            break;
                        case ItemActionOptions.None:
                            status = -7;
                            message = Message.ERROR_FOLDER_ACTION;
                            details = Message.ACTION_UNDEFINED + Blank + Message.ACTION_REQUIRED_DOCUMENT_LIBRARY;
                            LogManager.GetInstance().WriteToLog(Message.UPDATER_SOURCE, Message.STATUS_INFO_FOLDER,
                                Message.ACTION_UNDEFINED + Blank + Message.ACTION_REQUIRED);
                            WriteLogRecord();
                            break;
                    }
                }
            }
            catch (Exception ex)
            {
                LogManager.GetInstance().WriteToLog(Message.UPDATER_SOURCE, Message.STATUS_INFO_FOLDER, ex.Message);
            }
        }

        /// <summary>
        /// Creates one item. It works on a fresh collection from targetListFields.NewList() and
        /// runs it through ValidateRules first. flag carries success through ComputeMetadata and
        /// then AddFileToTargetList. The finally block sets either the -800 failure status or the
        /// success status, and then always calls WriteLogRecord once.
        /// </summary>
        private void CreateNewItem(ListItemCollection targetData, ListObject targetListFields)
        {
            var flag = false;
            var text = string.Empty;
            try
            {
                // Stamps the row time; ValidateRules stamps currentDateTime again when it starts.
                currentDateTime = DateTime.Now;
                actionName = Message.ACTION_CREATE;
                targetData = targetListFields.NewList();
                if (ValidateRules(targetData, targetListFields.GetDefinitionInfo(), 1.0))
                {
                    if (targetData != null)
                    {
                        var value = string.Empty;
                        var value2 = string.Empty;
                        // The collection's status is reset before metadata is computed. The two
                        // out strings from ComputeMetadata are not read afterwards; only its
                        // boolean result is kept.
                        targetData.ResetStatus();
                        flag = ComputeMetadata(targetData, out value, out value2);
                    }

                    // The file is only added when metadata succeeded, and AddFileToTargetList's
                    // result becomes the final success flag.
                    if (flag)
                    {
                        flag = AddFileToTargetList(targetData);
                    }

                    // These three steps run whether or not the add succeeded. definitionInfo is
                    // refreshed from the new collection before CreateListItemLookup uses it.
                    targetData.ResetStatus();
                    definitionInfo = targetData.GetDefinitionInfo();
                    CreateListItemLookup(targetData);
                    // locationLabel is built by ValidateRules through updateLabelValue. On success
                    // it stays in details; on failure the finally block overwrites details with
                    // the exception text, or with an empty string.
                    if (locationLabel != null)
                    {
                        details = locationLabel;
                    }

                    // Attachments are only copied in DOC input mode with the attachment option on.
                    // Otherwise, a web without attachments just logs an informational note.
                    if (settings.Metadata.AttachmentOption && inputMode == Message.DOC)
                    {
                        if (contextWeb != null && contextWeb.HasAttachments())
                        {
                            CreateAttachedFiles(targetData);
                        }
                        else
                        {
                            details = Message.INFO_NO_ATTACHMENTS;
                            LogManager.GetInstance().WriteToLog(Message.UPDATER_SOURCE, Message.INFO_ATT, Message.INFO_NO_ATTACHMENTS);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // A thrown exception forces the failure branch in finally and keeps its message as
                // the record's details.
                flag = false;
                text = ex.Message;
                LogManager.GetInstance().WriteToLog(Message.UPDATER_SOURCE, Message.INFO_ATT, ex.Message);
            }
            finally
            {
                if (!flag)
                {
                    status = -800;
                    message = Message.CREATE_FAILED;
                    details = text;
                }
                else
                {
                    // On success the record carries the new item's id, status 1 and the success
                    // message. totalItemsUpdated counts creations too. A non-blank details string
                    // gets DETAILS_SEPARATOR appended to the message so the two read as one entry.
                    messageType = targetData.GetItemId().ToString();
                    status = 1;
                    totalItemsUpdated++;
                    message = Message.LOG_STATUS_SUCCESS;
                    if (status > 0 && details.Trim() != string.Empty)
                    {
                        message += Message.DETAILS_SEPARATOR;
                    }

                    // The previous lookup is only removed after a successful creation.
                    ApplicationState.RemovePreviousLookup();
                }

                WriteLogRecord();
            }
        }

        /// <summary>
        /// Decides whether a row may proceed. It clears the per-row flags, loads the item's dates
        /// and ids, and runs the metadata, attribute and file checks. It then settles isImportRule
        /// from the rule result and settings. A true return means the caller may continue. A false
        /// return means this method has already written the row's record, updated progress and
        /// saved statistics.
        /// </summary>
        private bool ValidateRules(ListItemCollection item, string definition, double progressIncrement)
        {
            currentDateTime = DateTime.Now;
            initVariables();
            definitionInfo = item.GetDefinitionInfo();
            initTaskDateInfo(item);
            hasTargetData = item.HasItems();
            if (hasTargetData)
            {
                messageType = item.GetItemId().ToString();
            }

            MetaDataRules();
            attrValidation(item, definition);
            fileValidation(item);
            // Starts as ErrorOccurred and stays so when rule validation is off or there are no
            // criteria columns, so those paths never reach the not-satisfied branch below.
            var metadataRuleValidationResult = MetadataRuleValidationResult.ErrorOccurred;
            var value = "";
            // Decision table. With rule validation off, every row is imported. With validation on
            // but no criteria columns, no row is imported. With criteria, Satisfied imports when
            // either ImportIfRuleSatisfied is set. NotSatisfied imports when the relevant
            // ImportIfRuleSatisfied is clear. For example, in UPDATE_MODE with action Delete and
            // DeleteRuleSettings.ImportIfRuleSatisfied false, a NotSatisfied result sets
            // isImportRule true.
            if (validateRules)
            {
                if (hasCriteriaColumns)
                {
                    metadataRuleValidationResult = ValidateMetadataRule(out value);
                    // If the rule is Satisfied but neither ImportIfRuleSatisfied is set,
                    // isImportRule keeps the false set by initVariables. Such a row then takes the
                    // status-20 not-satisfied branch below.
                    if (metadataRuleValidationResult == MetadataRuleValidationResult.Satisfied)
                    {
                        if (settings.UpdateRuleSettings.ImportIfRuleSatisfied ||
                            settings.DeleteRuleSettings.ImportIfRuleSatisfied)
                        {
                            isImportRule = true;
                        }
                    }
                    else if (metadataRuleValidationResult == MetadataRuleValidationResult.NotSatisfied)
                    {
                        if (inputMode == Message.UPDATE_MODE)
                        {
                            if (itemActions == ItemActionOptions.Delete)
                            {
                                if (!settings.DeleteRuleSettings.ImportIfRuleSatisfied)
                                {
                                    isImportRule = true;
                                }
                            }
                            else if (!settings.UpdateRuleSettings.ImportIfRuleSatisfied)
                            {
                                isImportRule = true;
                            }
                        }
                        else if (!settings.UpdateRuleSettings.ImportIfRuleSatisfied)
                        {
                            isImportRule = true;
                        }
                    }
                    else if (metadataRuleValidationResult == MetadataRuleValidationResult.ErrorOccurred)
                    {
                        isImportRule = false;
                    }
                }
                else
                {
                    isImportRule = false;
                }
            }
            else
            {
                isImportRule = true;
            }

            // A rejected row takes one of two paths. An ErrorOccurred result gets status -704,
            // with the rule's own output as details, or the rule text when there are no criteria
            // columns. Any other result gets status 20 and counts in totalItemsSkipped.
            if (!isImportRule)
            {
                if (metadataRuleValidationResult == MetadataRuleValidationResult.ErrorOccurred)
                {
                    status = -704;
                    message = Message.RULE_VALIDATION_ERROR;
                    if (hasCriteriaColumns)
                    {
                        details = value;
                    }
                    else
                    {
                        details = rule;
                    }
                }
                else
                {
                    status = 20;
                    message = Message.METADATA_RULE_CONTENTS_NOT_SATISFIED;
                    totalItemsSkipped++;
                }
            }

            // The location label is only extended when a lookup is active, the checkpoint limit is
            // not reached and the batch lookup table is loaded. Rejected or file-failing rows get
            // the "skipped" attributes text; other rows get the plain one.
            if (hasLookup && !checkPointLimitReached && batchLookupTable != null)
            {
                if (!isImportRule || fileSizeExceeded || extnNotMatched)
                {
                    locationLabel = updateLabelValue(Message.ATTRIBUTES_SKIPPED, locationLabel);
                }
                else
                {
                    locationLabel = updateLabelValue(Message.ATTRIBUTES, locationLabel);
                }
            }

            // A file problem either starts a new error message with status -10, when nothing is
            // set yet, or is appended after a separator. For example, a row already at status 20
            // with the not-satisfied message keeps status 20 and gains the extension text after
            // SEMI_COLON.
            if (extnNotMatched)
            {
                if (message == "")
                {
                    status = -10;
                    message = Message.ERROR_OCCURRED;
                }
                else
                {
                    message += Message.SEMI_COLON;
                }

                // DOC input mode uses the create-option wording of the same extension message.
                if (inputMode == Message.DOC)
                {
                    message += Message.INFO_ATTACHMENT_NOT_EXTN_MATCHED_CREATE_OPTION;
                }
                else
                {
                    message += Message.INFO_ATTACHMENT_NOT_EXTN_MATCHED;
                }
            }

            // Same rule as the extension check: status -10 only when no message exists yet,
            // otherwise the size text is appended. The wording again depends on DOC input mode.
            if (fileSizeExceeded)
            {
                if (message == "")
                {
                    status = -10;
                    message = Message.ERROR_OCCURRED;
                }
                else
                {
                    message += Message.SEMI_COLON;
                }

                if (inputMode == Message.DOC)
                {
                    message += Message.INFO_ATTACHMENT_SIZE_EXCEEDED_CREATE_OPTION;
                }
                else
                {
                    message += Message.INFO_ATTACHMENT_SIZE_EXCEEDED;
                }
            }

            // The filename-length error is only used when no earlier message was set, so it never
            // joins another message.
            if (fileNameExceeded && message == "")
            {
                status = -10;
                message = Message.FILENAME_ERROR;
                message += Message.INFO_FILENAME_LENGTH_EXCEEDED;
            }

            // Any rejection or file problem ends the row here. The lookup row and details get the
            // location label, criteria and formula text, progress advances, and the record and
            // statistics are written before returning false.
            if (!isImportRule || extnNotMatched || fileSizeExceeded || fileNameExceeded)
            {
                if (hasLookup)
                {
                    // OutputModeMessage runs on the first rejected row after the checkpoint limit
                    // is reached; messageCheckpointCalled blocks repeats while it stays set.
                    if (!messageCheckpointCalled && checkPointLimitReached)
                    {
                        messageCheckpointCalled = true;
                        OutputModeMessage();
                    }

                    updateLookupRow(lookupRow, locationLabel);
                    details = updateLabelValue(details, Message.DESC + locationLabel);
                }

                if (isSkippedOption)
                {
                    // A separator is only added when details is non-empty and does not already end
                    // with SEMI_COLON_END, which avoids doubled separators before the criteria
                    // text.
                    if (details != string.Empty && !details.EndsWith(Message.SEMI_COLON_END))
                    {
                        details += Message.SEMI_COLON;
                    }

                    details = details + Message.INFO_CRITERIA_NOT_SATISFIED + criteria;
                }

                if (lookupFormula != "")
                {
                    details = updateLabelValue(details, Message.INFO_LOOKUP_FORMULA + lookupFormula);
                }

                // Progress advances here only for rows that are turned away.
                totalProgress += progressIncrement;
                WriteLogRecord();
                SaveStatistics();
                return false;
            }

            return true;
        }

        /// <summary>
        /// Tears down the web context. Credential and URL are set on the web before the lookup
        /// store is disposed through DisposeContextWeb; then the web itself is disposed and set to
        /// null. A failure closing the batch lookup connection is logged and not rethrown. A
        /// Complete result is downgraded to Incomplete when any error was counted.
        /// </summary>
        internal override void ReleaseResources()
        {
            if (contextWeb != null)
            {
                SetContextCredential(contextWeb);
                SetContextUrl();
            }

            if (contextWeb != null)
            {
                DisposeContextWeb(lookupListItemStore, userCredential);
                contextWeb.Dispose();
                contextWeb = null;
            }

            try
            {
                if (inputMode == Message.DOC && settings.IsBatchFileUsedAsLookupFile)
                {
                    settings.Lookup.CloseConnection();
                }
            }
            catch (Exception e)
            {
                LogManager.GetInstance().WriteToLog(Message.TASK_SOURCE, Message.RELEASE_ERROR, e.Message);
            }

            if (taskResult == UpdateResult.Complete && errorCount > 0)
            {
                taskResult = UpdateResult.Incomplete;
            }
        }

        /// <summary>
        /// Returns customLabel when it is set, otherwise the given text, trimmed in both cases. A
        /// null argument with no custom label throws NullReferenceException from Trim.
        /// </summary>
        private string updateLabelValue(string details)
        {
            var text = details;
            if (!string.IsNullOrEmpty(customLabel))
            {
                text = customLabel;
            }

            return text.Trim();
        }

        /// <summary>
        /// Same rule as the one-argument updateLabelValue: a non-empty customLabel replaces the
        /// input, and the result is trimmed.
        /// </summary>
        private string updateDetailsValue(string message)
        {
            var text = message;
            if (!string.IsNullOrEmpty(customLabel))
            {
                text = customLabel;
            }

            return text.Trim();
        }

        /// <summary>
        /// Truncates to at most length characters. For example, "abcdef" with length 4 gives
        /// "abcd". A length of zero or less returns the value unchanged.
        /// </summary>
        private string checkMaxLenth(string value, int length)
        {
            if (value.Length <= length || length <= 0)
            {
                return value;
            }

            return value.Substring(0, length);
        }

        /// <summary>
        /// Opens the metadata sheet and, on success, stores it as batchLookupTable and rebuilds
        /// metadataColumnsList from the metadata option. When GetSheetDSN returns false, the method
        /// returns false without touching sheetValid or errorCount. Only an exception counts an
        /// error, and it records either "not found", when the file is missing, or the exception
        /// text.
        /// </summary>
        private bool validateSheetDSN()
        {
            try
            {
                if (settings.Lookup.GetSheetDSN(settings.Lookup.MetadataFile, settings.Lookup.MetadataSheet))
                {
                    sheetValid = Message.VALID_SHEET;
                    batchLookupTable = settings.Lookup.ExcelDataTable;
                    metadataColumnsList = new List<DataColumn>();
                    switch (settings.Lookup.MetadataOption)
                    {
                        case MetadataOptions.ImportAll:
                            foreach (DataColumn dataColumn in batchLookupTable.Columns)
                            {
                                metadataColumnsList.Add(dataColumn);
                            }

                            break;
                        case MetadataOptions.ImportSelected:
                            foreach (var columnName in settings.Lookup.GetSelectedColumns())
                            {
                                metadataColumnsList.Add(batchLookupTable.Columns[columnName]);
                            }

                            break;
                        // IgnoreSelected keeps each sheet column whose name is absent from
                        // settings.Metadata.Columns, not from the lookup settings.
                        case MetadataOptions.IgnoreSelected:
                            foreach (DataColumn dataColumn2 in batchLookupTable.Columns)
                            {
                                if (settings.Metadata.Columns.IndexOf(dataColumn2.ColumnName) == -1)
                                {
                                    metadataColumnsList.Add(dataColumn2);
                                }
                            }

                            break;
                    }

                    return true;
                }
            }
            catch (Exception ex)
            {
                LogManager.GetInstance().WriteToLog(Message.TASK_SOURCE, Message.BATCH_EXCEL_ERROR, ex.Message);
                errorCount++;
                if (!File.Exists(settings.Lookup.MetadataFile))
                {
                    sheetValid = Message.FILE_OR_SHEET_NOT_FOUND;
                }
                else
                {
                    sheetValid = ex.Message.Trim();
                }
            }

            return false;
        }

        /// <summary>
        /// Paged variant. It sets settings.Paginate before loading, and the setting stays set even
        /// when loading fails. totalCount stays 0 unless GetSheetDSN fills it. It also sets
        /// batchFileValidationResult on success, and ImportSelected reads names from
        /// settings.Lookup.Columns.
        /// </summary>
        private bool validateSheetDSN(out long totalCount)
        {
            totalCount = 0L;
            settings.Paginate = true;
            try
            {
                if (settings.Lookup.GetSheetDSN(settings.Lookup.MetadataFile, settings.Lookup.MetadataSheet,
                    out totalCount))
                {
                    sheetValid = Message.VALID_SHEET;
                    batchFileValidationResult = Message.VALID_SHEET;
                    batchLookupTable = settings.Lookup.ExcelDataTable;
                    metadataColumnsList = new List<DataColumn>();
                    switch (settings.Lookup.MetadataOption)
                    {
                        case MetadataOptions.ImportAll:
                            foreach (DataColumn dataColumn in batchLookupTable.Columns)
                            {
                                metadataColumnsList.Add(dataColumn);
                            }

                            break;
                        case MetadataOptions.ImportSelected:
                            foreach (var columnName in settings.Lookup.Columns)
                            {
                                metadataColumnsList.Add(batchLookupTable.Columns[columnName]);
                            }

                            break;
                        case MetadataOptions.IgnoreSelected:
                            foreach (DataColumn dataColumn2 in batchLookupTable.Columns)
                            {
                                if (settings.Metadata.Columns.IndexOf(dataColumn2.ColumnName) == -1)
                                {
                                    metadataColumnsList.Add(dataColumn2);
                                }
                            }

                            break;
                    }

                    return true;
                }
            }
            catch (Exception ex)
            {
                LogManager.GetInstance().WriteToLog(Message.TASK_SOURCE, Message.BATCH_EXCEL_VALIDATION_MSG, ex.Message);
                errorCount++;
                if (!File.Exists(settings.Lookup.MetadataFile))
                {
                    sheetValid = Message.FILE_OR_SHEET_NOT_FOUND;
                }
                else
                {
                    sheetValid = ex.Message.Trim();
                }
            }

            return false;
        }

        /// <summary>
        /// Builds two one-row tables from the configured folder and file metadata. Each entry
        /// becomes a column, and its value goes into that table's single row. The row is only added
        /// when the list has entries. metadataColumnsList then holds all folder columns followed by
        /// all file columns. A repeated column name within one table makes DataTable throw; that is
        /// logged, counted in errorCount and returned as false.
        /// </summary>
        private bool buildFolderMetadata()
        {
            DataColumn dataColumn;
            DataRow dataRow;
            try
            {
                metadataColumnsList = new List<DataColumn>();
                folderColumns = new DataTable();
                propertyColumns = new DataTable();
                dataColumn = null;
                dataRow = folderColumns.NewRow();
                foreach (FolderMetadata folderMetadata in settings.FolderMetadataColumns)
                {
                    dataColumn = new DataColumn();
                    dataColumn.ColumnName = folderMetadata.ColumnName;
                    folderColumns.Columns.Add(dataColumn);
                    dataRow[dataColumn.ColumnName] = folderMetadata.Value;
                }

                if (settings.FolderMetadataColumns != null && settings.FolderMetadataColumns.Count > 0)
                {
                    folderColumns.Rows.Add(dataRow);
                }

                dataRow = propertyColumns.NewRow();
                foreach (FileMetadata fileMetadata in settings.FileMetadataColumns)
                {
                    dataColumn = new DataColumn();
                    dataColumn.ColumnName = fileMetadata.ColumnName;
                    propertyColumns.Columns.Add(dataColumn);
                    dataRow[dataColumn.ColumnName] = fileMetadata.Value;
                }

                if (settings.FileMetadataColumns != null && settings.FileMetadataColumns.Count > 0)
                {
                    propertyColumns.Rows.Add(dataRow);
                }

                foreach (DataColumn dataColumn2 in folderColumns.Columns)
                {
                    metadataColumnsList.Add(dataColumn2);
                }

                foreach (DataColumn dataColumn3 in propertyColumns.Columns)
                {
                    metadataColumnsList.Add(dataColumn3);
                }

                return true;
            }
            catch (Exception ex)
            {
                LogManager.GetInstance().WriteToLog(Message.TASK_SOURCE, Message.FOLDER_ERROR, ex.Message);
                errorCount++;
            }

            return false;
        }

        /// <summary>
        /// Validates the batch sheet and fills batchTable through the out argument. A plain false
        /// from BatchValidation records FILE_SHEET_LOCKED and logs the empty-rows message without
        /// counting an error. Only an exception increments errorCount, recording "not found" when
        /// the file is missing, or the exception text otherwise.
        /// </summary>
        private bool checkBatchExcelSheetColumns()
        {
            try
            {
                if (settings.UpdateItems.BatchValidation(settings.BatchOptions.BatchFileName,
                    settings.BatchOptions.BatchSheetName, out batchTable))
                {
                    batchFileValidationResult = Message.VALID_SHEET;
                    return true;
                }

                batchFileValidationResult = Message.FILE_SHEET_LOCKED;
                LogManager.GetInstance().WriteToLog(Message.UPDATER_SOURCE, Message.SHEET_VALIDATION, Message.EMPTY_ROWS);
            }
            catch (Exception ex)
            {
                errorCount++;
                LogManager.GetInstance().WriteToLog(Message.UPDATER_SOURCE, Message.NOT_VALID_SHEET, ex.Message);
                if (!File.Exists(settings.BatchOptions.BatchFileName))
                {
                    batchFileValidationResult = Message.FILE_OR_SHEET_NOT_FOUND;
                }
                else
                {
                    batchFileValidationResult = ex.Message.Trim();
                }
            }

            return false;
        }

        /// <summary>
        /// Resolves the user context for a file's folder. For on-premise SharePoint 2013 it also
        /// replaces folderUpdater with one for that web; a failed construction leaves it null, and
        /// disableFolder runs either way. The date format is set as DateFormat, TIME_SEP,
        /// TimeFormat, and the old lookup store is disposed. It returns null when there is no
        /// folder context or on any exception, leaving the error text in details. The context
        /// result is disposed in finally on every path.
        /// </summary>
        private UserContextData GetWebContext(string fileName, IListCollection iManager, SharePointEnvironment environmentType)
        {
            GetWebContextResult getWebContextResult = null;
            UserContextData userContextData = null;
            var webStatus = "";
            try
            {
                getWebContextResult = iManager.GetWebContextResult(fileName, ref webStatus);
                userContextData = getWebContextResult.GetFolderContext(fileName);
                if (userContextData != null)
                {
                    if (getWebContextResult.GetSharePointVersion().GetVersion() ==
                        SPVersionFamily.SharePoint2013 && environmentType == SharePointEnvironment.OnPremise)
                    {
                        try
                        {
                            if (folderUpdater != null)
                            {
                                // The previous updater is disposed before being replaced, so only
                                // one FolderUpdater is held at a time.
                                folderUpdater.Dispose();
                                folderUpdater = null;
                            }

                            folderUpdater =
                                new FolderUpdater(getWebContextResult.GetWebAddressString(), iManager);
                        }
                        catch (Exception ex2)
                        {
                            folderUpdater = null;
                            LogManager.GetInstance().WriteToLog(Message.TASK_SOURCE, Message.FOLDER_WEBSERVICE,
                                new object[] { fileName, getWebContextResult.GetWebAddressString(), ex2.Message });
                        }
                        finally
                        {
                            disableFolder();
                        }
                    }

                    userContextData.SetDateFormat(settings.Lookup.DateFormat + Message.TIME_SEP +
                                                  settings.Lookup.TimeFormat);
                    if (lookupListItemStore != null)
                    {
                        lookupListItemStore.Dispose();
                        lookupListItemStore = null;
                    }
                }
                else
                {
                    userContextData = null;
                }

                return userContextData;
            }
            catch (SoapException ex3)
            {
                // For SOAP faults, the record's details take the fault's Detail text rather than
                // the exception message.
                details = ex3.Detail.Value;
                LogManager.GetInstance().WriteToLog(Message.WEB_CONTEXT_SOURCE, Message.WEB_CONTEXT_ERROR,
                    new object[] { fileName, details, ex3.Message });
            }
            catch (Exception ex4)
            {
                details = ex4.Message;
                LogManager.GetInstance().WriteToLog(Message.WEB_CONTEXT_SOURCE, Message.WEB_CONTEXT_ERROR,
                    new object[] { fileName, ex4.Message });
            }
            finally
            {
                if (getWebContextResult != null)
                {
                    getWebContextResult.Dispose();
                    getWebContextResult = null;
                }
            }

            return null;
        }

        /// <summary>
        /// Does nothing without a web context. Otherwise it disposes any existing store, builds a
        /// new one from the current settings, metadata columns, target list data and root URL, and
        /// marks lookups as not loaded.
        /// </summary>
        private void CreateLookupStore()
        {
            if (contextWeb != null)
            {
                if (lookupListItemStore != null)
                {
                    lookupListItemStore.Dispose();
                    lookupListItemStore = null;
                }

                lookupListItemStore = new LookupEngineFactory(contextWeb, settings, metadataColumnsList, targetListData, rootWebUrl);
                resetLookupState();
            }
        }

        /// <summary>
        /// Maps a size to whole units. A value of zero or less gives 0. A value above 0 up to 1024
        /// gives 1. Above that, it divides by 1024 and applies Math.Round, which rounds halves to
        /// even: 1536 gives 1.5 and then 2, while 2560 gives 2.5 and then 2. NaN fails both
        /// comparisons and returns 1.
        /// </summary>
        private double GetFileSizeMb(double parameter)
        {
            if (!(parameter <= 0.0))
            {
                if (parameter > 1024.0)
                {
                    return Math.Round(parameter / 1024.0);
                }

                return 1.0;
            }

            return 0.0;
        }

        private void resetLookupState()
        {
            isLookupLoaded = false;
        }

        /// <summary>
        /// Appends value to details with SEMI_COLON between them, unless details is empty or
        /// already ends with SEMI_COLON_END. For example, "A" plus "B" gives "A", then SEMI_COLON,
        /// then "B". A null details passes the empty check and then throws from EndsWith.
        /// </summary>
        private string updateLabelValue(string details, string value)
        {
            var text = details;
            if (text != string.Empty && !text.EndsWith(Message.SEMI_COLON_END))
            {
                text += Message.SEMI_COLON;
            }

            text += value;
            return text;
        }

        /// <summary>
        /// Decodes with Uri.UnescapeDataString first. If that throws, for example on null, the
        /// failure is logged and HttpUtility.UrlDecode is tried, which also turns '+' into spaces.
        /// If both fail, the result is an empty string.
        /// </summary>
        private string urlDecode(string url)
        {
            var result = string.Empty;
            try
            {
                result = Uri.UnescapeDataString(url);
            }
            catch (Exception ex)
            {
                LogManager.GetInstance().WriteToLog(Message.UPDATER_SOURCE, Message.URL_DECODE_FAILED,
                    new object[] { url, ex.Message });
                try
                {
                    result = HttpUtility.UrlDecode(url);
                }
                catch (Exception)
                {
                    result = string.Empty;
                }
            }

            return result;
        }

        /// <summary>
        /// Per-row reset used by ValidateRules. It needs contextWeb to be set, because MajorUpdates
        /// is called on it. Approval starts as Pending and becomes Draft when MajorUpdates reports
        /// true. messageType stays NOT_MATCHED until ValidateRules finds items and puts in the item
        /// id.
        /// </summary>
        private void initVariables()
        {
            isAttrMatch = false;
            isImportRule = false;
            fileSizeExceeded = false;
            extnNotMatched = false;
            checkPointLimitReached = false;
            hasLookup = false;
            isSkippedOption = false;
            hasTargetData = false;
            mimeType = Message.BLANK;
            contentTypeId = Message.BLANK;
            locationLabel = "";
            criteria = "";
            lookupRow = null;
            approvalStatus = SPContentApprovalStatusType.Pending;
            if (contextWeb.MajorUpdates())
            {
                approvalStatus = SPContentApprovalStatusType.Draft;
            }

            moderationComment = "";
            lookupFormula = "";
            messageType = Message.NOT_MATCHED;
        }

        /// <summary>
        /// Both URLs are cleared first. If GetSiteUrl throws after GetWebUrl succeeded,
        /// contextWebUrl keeps its value and contextSiteUrl stays empty.
        /// </summary>
        private void initContextInfo(UserContextData context)
        {
            contextWebUrl = string.Empty;
            contextSiteUrl = string.Empty;
            try
            {
                if (context != null)
                {
                    contextWebUrl = context.GetWebUrl().ToString();
                    contextSiteUrl = context.GetSiteUrl().ToString();
                }
            }
            catch (Exception ex)
            {
                LogManager.GetInstance().WriteToLog(Message.CONTEXT_SOURCE, Message.INIT_URL_ERROR, ex.Message);
            }
        }

        /// <summary>
        /// Fills the per-row file fields from a folder collection, with the current time and empty
        /// strings as defaults. The extension is the text after the last dot: "report.v2.docx"
        /// gives a start of 10 and a length of 4, so "docx". A name with no dot gives start 0 and
        /// so the whole name. An exception part way through leaves the later fields at their
        /// defaults.
        /// </summary>
        private void initTaskDateInfo(FolderCollection item)
        {
            listFileExtension = "";
            eval = 0.0;
            outputMessageDateTime = DateTime.Now;
            createdDateTime = DateTime.Now;
            fileUniqueId = string.Empty;
            folderUniqueId = string.Empty;
            sourceNameIncludeExtn = string.Empty;
            sourcePath = string.Empty;
            sourceDisplayPath = string.Empty;
            try
            {
                if (item.HasItems())
                {
                    eval = item.GetEvalCount();
                    outputMessageDateTime = item.GetDateLastModified();
                    createdDateTime = item.GetCreationDate();
                    sourceNameIncludeExtn = item.GetFileLeafRef();
                    listFileExtension = sourceNameIncludeExtn.Substring(
                        sourceNameIncludeExtn.LastIndexOf('.') + 1,
                        sourceNameIncludeExtn.Length - (sourceNameIncludeExtn.LastIndexOf('.') + 1));
                    sourcePath = item.GetFileRef();
                    sourceDisplayPath = item.GetFileDirRef();
                    fileUniqueId = IdHelper.ToIdString(item.GetUniqueID());
                    folderUniqueId = IdHelper.ToIdString(item.GetFolderUniqueID());
                }
            }
            catch (Exception ex)
            {
                LogManager.GetInstance().WriteToLog(Message.CONTEXT_SOURCE, Message.INIT_FOLDER_INFO, ex.Message);
            }
        }

        /// <summary>
        /// List-item form of the folder version. eval stays 0.0, and the name comes from
        /// GetDefinitionFile instead of GetFileLeafRef; the extension rule and the defaults are the
        /// same.
        /// </summary>
        private void initTaskDateInfo(ListItemCollection item)
        {
            listFileExtension = "";
            eval = 0.0;
            outputMessageDateTime = DateTime.Now;
            createdDateTime = DateTime.Now;
            fileUniqueId = string.Empty;
            folderUniqueId = string.Empty;
            sourceNameIncludeExtn = string.Empty;
            sourcePath = string.Empty;
            sourceDisplayPath = string.Empty;
            try
            {
                if (item.HasItems())
                {
                    eval = 0.0;
                    outputMessageDateTime = item.GetDateLastModified();
                    createdDateTime = item.GetCreationDate();
                    sourceNameIncludeExtn = item.GetDefinitionFile();
                    listFileExtension = sourceNameIncludeExtn.Substring(
                        sourceNameIncludeExtn.LastIndexOf('.') + 1,
                        sourceNameIncludeExtn.Length - (sourceNameIncludeExtn.LastIndexOf('.') + 1));
                    sourcePath = item.GetFileRef();
                    sourceDisplayPath = item.GetFileDirRef();
                    fileUniqueId = IdHelper.ToIdString(item.GetUniqueID());
                    folderUniqueId = IdHelper.ToIdString(item.GetFolderUniqueID());
                }
            }
            catch (Exception ex)
            {
                LogManager.GetInstance().WriteToLog(Message.CONTEXT_SOURCE, Message.INIT_ITEM_INFO, ex.Message);
            }
        }
    }
}
