/*
 * Applies settings and one spreadsheet row to an item of the target list. For each file or folder
 * it picks a content type from the settings (a default, a named type, or a value taken from the
 * row's metadata), checks that the type suits that kind of item, and writes the mapped row values.
 * It also builds a single system-metadata update that can carry approval status, created and
 * modified dates and modified-by. The methods share state through instance fields instead of
 * return values. The content-type methods set sContentTypeUsed, sContentTypeUpdateExceptionMessage
 * and bContentTypeUpdateFailed, UpdateFileToSPList reads the flag, and
 * UpdateApprovalStatusPendingOrDraftStatus sets ApprovalStatusType, which the metadata update
 * reads later. UpdateFileToSPList handles one item: it resets the status fields, updates the item,
 * records its import status and then passes the folder on to the document-set, folder-reference
 * and delete steps.
 */
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Data;
using System.Globalization;
using System.Text;
using Pelvera.SPListM.ExceptionBase;
using Pelvera.SPListM.ExcelProcessManagement;
using Pelvera.SPListM.Metadata;
using Pelvera.SPListM.RemotingProcessManagement;
using Pelvera.SPListM.Resources;
using Pelvera.SPListM.SharePointObjectModel;
using Pelvera.SPListM.SharePointObjectsManagement;
using Pelvera.SPListM.Updating.Common;
using Pelvera.SPListM.Updating.Localization;
using Pelvera.SPListM.Updating.Model;
using Pelvera.SPListM.Updating.ProcessManagement;
using Pelvera.SPListM.Updating.Properties;
using Pelvera.SPListM.Updating.SPListMListManagement;
using Pelvera.SPListM.Updating.SPListMListManagement.Entities;
namespace Pelvera.SPListM.Updating
{
    public partial class SPListMHandler:ExcelParser,ISPListUpdate
    {
        #region -- common methods --
        /// <summary>
        /// Looks up a content type of the list by display name. The name is trimmed and compared
        /// without regard to case under the invariant culture, so " Document " matches a type named
        /// "document". It returns null when the name is null, when nothing matches, or when the
        /// lookup throws.
        /// </summary>
        private ISPContentType SearchFromMetadataColumnList(string sColumnName)
        {
            ISPContentType oContentType = null;
            try
            {
                oContentType = null;
                if (sColumnName != null)
                {
                    // The first matching content type wins, because the loop breaks on the first
                    // match. Later types with the same name are never looked at.
                    foreach (ISPContentType oSelectedContentType in oSPList.GetContentTypes())
                    {
                        if (string.Compare(oSelectedContentType.Name, sColumnName.Trim(), true, CultureInfo.InvariantCulture) == 0)
                        {
                            oContentType = oSelectedContentType;
                            break;
                        }
                    }
                }
            }
            catch (Exception e1)
            {
                // A failed lookup is logged and gives null, the same result as no match, so
                // callers cannot tell the two cases apart.
                oContentType = null;
                SPListMLogger.GetInstance().WriteToLog(GlobalConstants.EXCEPTIONCATEGORY, GlobalConstants.DOCUMENTVERSION, e1.Message);
            }
            return oContentType;
        }

        /// <summary>
        /// Picks the content type for a file row from FileContentTypeOption and leaves the choice
        /// in sContentTypeUsed. Any validation message goes into
        /// sContentTypeUpdateExceptionMessage, and the failure flag is derived from it at the end.
        /// </summary>
        private void UpdateFileToContentTypeName(ISPListFile oSPListFile)
        {
            sContentTypeUpdateExceptionMessage = string.Empty;
            try
            {
                // If the option matches none of the three cases, nothing is assigned and
                // sContentTypeUsed keeps its value from the previous item.
                switch (oSettings.Metadata.FileContentTypeOption)
                {
                    case ContentTypeOptions.UseDefault:
                        // UseDefault takes the content type at index 0 of the list's collection.
                        // When the list has no content types, sContentTypeUsed is not reset and
                        // keeps its previous value.
                        if (oSPList.GetContentTypes() != null && oSPList.GetContentTypes().Count > 0)
                            sContentTypeUsed = oSPList.GetContentTypes().GetAt(0);
                        break;
                    case ContentTypeOptions.Specified:
                        // The name is recorded in ContentTypesUsed before it is validated, so a
                        // name that later fails validation still appears there as Specific.
                        AddToHashTable(oSettings.Metadata.FileContentType, ContentTypeSource.Specific);
                        sContentTypeUpdateExceptionMessage = ValidateNonNullContentTypeNameAndSetSPContentTypeUsed(oSPListFile, oSettings.Metadata.FileContentType);
                        break;
                    case ContentTypeOptions.FromMetadata:
                        if (hashFromMetadata != null)
                        {
                            // In FromMetadata mode, the FileContentType setting is not a type name
                            // but a key into the row's metadata, and the value found there is the
                            // type name. If this lookup throws, the catch logs it and the message
                            // stays empty, so the item is not flagged as failed.
                            string sFromMetadataValue = hashFromMetadata[oSettings.Metadata.FileContentType].ToString();
                            AddToHashTable(sFromMetadataValue, ContentTypeSource.LookupFile);
                            sContentTypeUpdateExceptionMessage = ValidateNonNullContentTypeNameAndSetSPContentTypeUsed(oSPListFile, sFromMetadataValue);
                        }
                        else if (oSPList.GetContentTypes() != null && oSPList.GetContentTypes().Count > 0)
                        {
                            sContentTypeUsed = oSPList.GetContentTypes().GetAt(0);
                        }
                        else
                        {
                            sContentTypeUsed = null;
                        }
                        break;
                }
            }
            catch (Exception e1)
            {
                // Exceptions are only logged. The flag below is still computed from whatever
                // message was set before the throw.
                SPListMLogger.GetInstance().WriteToLog(GlobalConstants.EXCEPTIONCATEGORY, UpdatingMessageConstants.SPLISTMHANDLER_CONTENTTYPEUPDATE, e1.Message);
            }
            // A failure is signalled by a non-empty message; the field is cleared on entry, so the
            // flag reflects only the message set for this item.
            bContentTypeUpdateFailed = sContentTypeUpdateExceptionMessage != string.Empty;

        }

        /// <summary>
        /// Picks the content type for a list item. When isClientFolder is true it uses the folder
        /// settings, otherwise the file settings. Unlike the file overload, it does not clear
        /// sContentTypeUpdateExceptionMessage on entry, so in branches that do not assign the
        /// message, the flag at the end reflects the message left by the previous call.
        /// </summary>
        private void UpdateFolderToContentTypeName(ISPListItem oSPListItem, bool isClientFolder)
        {
            try
            {
                // For folders, UseDefault and a missing metadata row both clear sContentTypeUsed,
                // so no content type is applied. The file side falls back to the list's first type
                // instead.
                if (isClientFolder)
                {
                    switch (oSettings.Metadata.FolderContentTypeOption)
                    {
                        case ContentTypeOptions.UseDefault:
                            sContentTypeUsed = null;
                            break;
                        case ContentTypeOptions.Specified:
                            AddToHashTable(oSettings.Metadata.FolderContentType, ContentTypeSource.Specific);
                            sContentTypeUpdateExceptionMessage = ValidateNonNullContentTypeNameAndSetSPContentTypeUsed(oSPListItem, oSettings.Metadata.FolderContentType, isClientFolder);
                            break;
                        case ContentTypeOptions.FromMetadata:
                            if (hashFromMetadata != null)
                            {
                                // The resolved name is stored in the shared field
                                // sLookupTypeValue, which the ISPListFolder overload also writes.
                                sLookupTypeValue = hashFromMetadata[oSettings.Metadata.FolderContentType].ToString();
                                AddToHashTable(sLookupTypeValue, ContentTypeSource.LookupFile);
                                sContentTypeUpdateExceptionMessage = ValidateNonNullContentTypeNameAndSetSPContentTypeUsed(oSPListItem, sLookupTypeValue, isClientFolder);
                            }
                            else
                            {
                                sContentTypeUsed = null;
                            }
                            break;
                    }

                }
                else
                {
                    // This file branch follows the same rules as UpdateFileToContentTypeName but
                    // never calls AddToHashTable, so names resolved here are not recorded in
                    // ContentTypesUsed.
                    switch (oSettings.Metadata.FileContentTypeOption)
                    {
                        case ContentTypeOptions.UseDefault:
                            if (oSPList.GetContentTypes() != null && oSPList.GetContentTypes().Count > 0)
                                sContentTypeUsed = oSPList.GetContentTypes().GetAt(0);
                            break;
                        case ContentTypeOptions.Specified:
                            sContentTypeUpdateExceptionMessage = ValidateNonNullContentTypeNameAndSetSPContentTypeUsed(oSPListItem, oSettings.Metadata.FileContentType, isClientFolder);
                            break;
                        case ContentTypeOptions.FromMetadata:
                            if (hashFromMetadata != null)
                            {
                                string sContentTypeName = hashFromMetadata[oSettings.Metadata.FileContentType].ToString();
                                sContentTypeUpdateExceptionMessage = ValidateNonNullContentTypeNameAndSetSPContentTypeUsed(oSPListItem, sContentTypeName, isClientFolder);
                            }
                            else if (oSPList.GetContentTypes() != null && oSPList.GetContentTypes().Count > 0)
                            {
                                sContentTypeUsed = oSPList.GetContentTypes().GetAt(0);
                            }
                            else
                            {
                                sContentTypeUsed = null;
                            }
                            break;
                    }
                }

            }
            catch (Exception e1)
            {
                SPListMLogger.GetInstance().WriteToLog(GlobalConstants.EXCEPTIONCATEGORY, UpdatingMessageConstants.SPLISTMHANDLER_CONTENTTYPEUPDATE, e1.Message);
            }
            // Any non-empty message, including one left over from an earlier call, marks the
            // content-type update as failed.
            bContentTypeUpdateFailed = sContentTypeUpdateExceptionMessage != string.Empty;

        }

        /// <summary>
        /// Does the same as the folder branch of the ISPListItem overload, but validates through
        /// the ISPListFolder overload, which writes the second resolved value to the folder. It
        /// also leaves the previous message in place when it does not assign one.
        /// </summary>
        private void UpdateFolderToContentTypeName(ISPListFolder oSPListFolder)
        {
            try
            {
                switch (oSettings.Metadata.FolderContentTypeOption)
                {
                    case ContentTypeOptions.UseDefault:
                        // For the default option, sContentTypeUsed is cleared, so the folder keeps
                        // the content type it already has.
                        sContentTypeUsed = null;
                        break;
                    case ContentTypeOptions.Specified:
                        AddToHashTable(oSettings.Metadata.FolderContentType, ContentTypeSource.Specific);
                        sContentTypeUpdateExceptionMessage = ValidateNonNullContentTypeNameAndSetSPContentTypeUsed(oSPListFolder, oSettings.Metadata.FolderContentType);
                        break;
                    case ContentTypeOptions.FromMetadata:
                        if (hashFromMetadata != null)
                        {
                            sLookupTypeValue = hashFromMetadata[oSettings.Metadata.FolderContentType].ToString();
                            AddToHashTable(sLookupTypeValue, ContentTypeSource.LookupFile);
                            sContentTypeUpdateExceptionMessage = ValidateNonNullContentTypeNameAndSetSPContentTypeUsed(oSPListFolder, sLookupTypeValue);
                        }
                        else
                        {
                            sContentTypeUsed = null;
                        }
                        break;
                }
            }
            catch (Exception e1)
            {
                SPListMLogger.GetInstance().WriteToLog(GlobalConstants.EXCEPTIONCATEGORY, UpdatingMessageConstants.SPLISTMHANDLER_CONTENTTYPEUPDATE, e1.Message);
            }
            bContentTypeUpdateFailed = sContentTypeUpdateExceptionMessage != string.Empty;

        }

        /// <summary>
        /// Chooses the check-in comment for a file and stores it in sUpdateCheckInComments.
        /// </summary>
        private void SetUpdateComments(ISPListFile oSPListFile)
        {
            try
            {
                switch (oSettings.FileOptions.DefaultCheckInCommentOption)
                {
                    case CheckInCommentOptions.Default:
                        // Default reuses the comment already on the file, so a re-import leaves
                        // the existing comment as it is.
                        sUpdateCheckInComments = oSPListFile.GetCheckInComment();
                        break;
                    case CheckInCommentOptions.Specified:
                        sUpdateCheckInComments = oSettings.FileOptions.CheckInComments;
                        break;
                    case CheckInCommentOptions.FromMetadata:
                        // In FromMetadata mode, CheckInComments holds a metadata key rather than
                        // comment text, and the comment is read from the current row.
                        sUpdateCheckInComments = hashFromMetadata[oSettings.FileOptions.CheckInComments].ToString();
                        break;
                }
            }
            catch (Exception e1)
            {
                // On any exception, for example no metadata row in FromMetadata mode,
                // sUpdateCheckInComments keeps the value it had for the previous file.
                SPListMLogger.GetInstance().WriteToLog(GlobalConstants.EXCEPTIONCATEGORY, UpdatingMessageConstants.SPLISTMHANDLER_FILECHECKINCOMMENTSUPDATE, e1.Message);
            }
        }

        /// <summary>
        /// Adds the to hash table.
        /// </summary>
        /// <param name="sContentTypeName">Name of the s content type.</param>
        /// <param name="oContentTypeSource">The o content type source.</param>
        private void AddToHashTable(string sContentTypeName, ContentTypeSource oContentTypeSource)
        {
            // The first registration of a name wins: a name first added as Specific stays Specific
            // even if it is later read from a lookup file, and duplicate adds are ignored.
            if (!oImportContext.ContentTypesUsed.ContainsKey(sContentTypeName))
            {
                oImportContext.ContentTypesUsed.Add(sContentTypeName, oContentTypeSource);
            }
        }

        /// <summary>
        /// Processes one row for a folder or file: updates the existing item and its metadata,
        /// records status, then hands the folder on to the document-set, folder-reference and
        /// delete steps. It returns false on the early exits for list files and top-level-only
        /// settings, and otherwise returns whether the item update succeeded. iModifiedTicks is
        /// passed to the permission checks and the child steps, and it is added to iProcessedSize
        /// at the end.
        /// </summary>
        private bool UpdateFileToSPList(ISPListFolder oSPListFolder, string sMetadataColumnName, bool isExisting, double iModifiedTicks, bool isFile)
        {
            bool isSuccess = true;
            string sTemporaryErrorMessage;
            string sSourcePath = oSPListFolder.GetUrl();
            ISPListItem oListItem = null;
            // The status fields are reset so that RecordImportStatus reports only this item and
            // not values left by the previous one.
            sStatusCategory = ms.ReadLocalizedText("SPLISTMHANDLER_STATUSCOMMENTSKEY");
            sItemPath = oSPListFolder.GetUrl();
            iStatusCode = 0;
            sStatusDetails = "";
            sStatusMessage = "";
            dtStartTime = DateTime.Now;
            // The processed counter is raised here and again near the end, but the early returns
            // skip the second call. iTotalRecordsCount is raised once per call.
            IncreaseTotalRecordsProcessedCount();
            iTotalRecordsCount++;
            // No update is done for the Delete action or for the list's own root folder, which is
            // found by comparing URLs.
            if (oActionOption != ItemActionOptions.Delete && oSPList.GetUrl() != oSPListFolder.GetUrl())
            {
                InitializeItem(oSPListFolder);
                if (IsQualifiedForUpdate(oSPListFolder, sMetadataColumnName, isFile))
                {
                    iStatusCode = 1;
                    sTemporaryErrorMessage = string.Empty;
                    // The update is attempted only while the file limit has not been reached and
                    // content-type resolution succeeded. When the limit has been reached, the
                    // status stays 1 with an empty message.
                    if (!bIsMaximumFilesExceeded && !bContentTypeUpdateFailed)
                    {
                        try
                        {
                            // New items are not written here. isSuccess stays true, and their
                            // status is not recorded below, because RecordImportStatus runs only
                            // for existing items.
                            if (isExisting)
                            {
                                if (isFile)
                                {
                                    oListItem = oSPListFolder.GetListItem();
                                    // With VersionSuppressRequired set, only version suppression
                                    // is applied and Update is not called. Otherwise a modified
                                    // item is updated first and suppression is switched on
                                    // afterwards.
                                    if (oSettings.FileOptions.VersionSuppressRequired)
                                        oMetadataUpdater.SetVersionSuppression(oListItem, oSettings.FileOptions.VersionSuppressRequired);
                                    else if (bIsModified)
                                    {
                                        isSuccess = oListItem.Update();
                                        oMetadataUpdater.SetVersionSuppression(oListItem, true);
                                    }
                                    else
                                    {
                                        isSuccess = oListItem.Update();
                                    }
                                    // The content type is changed only after a successful update.
                                    // When it changes, the list item is fetched again so that
                                    // UpdateListItemMetadata works on the item in its new state.
                                    if (isSuccess && UpdateSPContentTypeForFileOrFolder(oSPListFolder, oPendingContentType))
                                    {
                                        oListItem = oSPListFolder.GetListItem();
                                    }
                                    if (isSuccess)
                                    {
                                        isSuccess = UpdateListItemMetadata(oListItem);
                                    }
                                }
                                else
                                {
                                    // For folders, the result of the content-type change does not
                                    // affect isSuccess, and the system-metadata update runs
                                    // whether or not Update succeeded.
                                    isSuccess = oSPListFolder.Update();
                                    if (isSuccess)
                                        UpdateSPContentTypeForFileOrFolder(oSPListFolder, oPendingContentType);
                                    // Its return value is ignored; the method itself always
                                    // returns true.
                                    SetRecordImportStatusBitmaskValue(oSPListFolder);
                                }

                            }
                            else
                            {
                                isSuccess = true;
                            }
                        }
                        catch (Exception e1)
                        {
                            isSuccess = false;
                            sTemporaryErrorMessage = e1.Message;
                            SPListMLogger.GetInstance().WriteToLog(GlobalConstants.EXCEPTIONCATEGORY, UpdatingMessageConstants.SPLISTMHANDLER_STATUSCOMMENTSKEY, new object[] { sSourcePath, sTemporaryErrorMessage });
                        }
                        finally
                        {
                            // The finally block turns isSuccess into the status. -800 marks
                            // failure, and an exception message is put in front of any details
                            // already collected.
                            if (isSuccess)
                            {
                                iSuccessfulRecordsCount++;
                                sStatusMessage = ms.ReadLocalizedText("SPLISTMHANDLER_PROCESSEDSUCCESSFULLYMESSAGE");
                            }
                            else
                            {
                                // Failure sets status -800 and puts the exception message in front
                                // of the details collected so far.
                                iStatusCode = -800;
                                sStatusMessage = ms.ReadLocalizedText("SPLISTMHANDLER_PROCESSFAILMESSAGE");
                                if (sTemporaryErrorMessage != string.Empty)
                                {
                                    sStatusDetails = ConcatenateStrings(sTemporaryErrorMessage, sStatusDetails);
                                }
                            }
                        }
                    }
                    else if (!bIsMaximumFilesExceeded)
                    {
                        // This branch is reached when content-type resolution failed and the file
                        // limit has not been reached. It reports a failure without attempting the
                        // update.
                        iStatusCode = -800;
                        sStatusMessage = ms.ReadLocalizedText("SPLISTMHANDLER_PROCESSFAILMESSAGE");
                    }
                    // Missing related columns start the approval workflow for all items at most
                    // once per run, because bContentWorkFlowStarted guards it. The missing column
                    // names are then appended to the details.
                    if (bRelatedColumnsNotFound)
                    {
                        // The workflow start is guarded so that it runs at most once per run,
                        // however many rows report missing related columns.
                        if (!bContentWorkFlowStarted && bStartWorkflow)
                        {
                            bContentWorkFlowStarted = true;
                            StartApprovalWorkflowToAllItems();
                        }
                        AddRelatedColumnError(hashFromMetadata, sRelatedMetadataColumsNotFound);
                        sStatusDetails = ConcatenateStrings(sStatusDetails, ms.ReadLocalizedText("SPLISTMHANDLER_ROWDETAIL") + sRelatedMetadataColumsNotFound);
                    }
                    // The content-type detail goes on its own line. A newline is added only when
                    // the details are non-empty and do not already end in one, so "X" becomes "X",
                    // a newline, then the detail.
                    if (bContentTypeUpdateFailed)
                    {
                        if (sStatusDetails != string.Empty && !sStatusDetails.EndsWith(Environment.NewLine))
                            sStatusDetails += Environment.NewLine;
                        sStatusDetails += UpdatingMessageConstants.SPLISTMHANDLER_CONTENTTYPEDETAIL + sContentTypeUpdateExceptionMessage;
                    }
                    // Status is recorded here only for existing items.
                    if (isExisting)
                    {
                        RecordImportStatus();
                    }
                }
            }
            // File rows in a list that is not a document library stop here. With the Delete action
            // the folder is dropped, or a permission failure is recorded. The method returns false
            // in both cases, even after a successful delete.
            if (sItemKind == GlobalConstants.FILE && sListType != GlobalConstants.DOCUMENTLIBRARY)
            {
                // The permission check sits before DropFolder; when permission is missing, a
                // failure status is recorded instead of deleting.
                if (oActionOption == ItemActionOptions.Delete)
                {
                    if (!HasNoDeletePermission(oSPListFolder, iModifiedTicks))
                    {
                        DropFolder(oSPListFolder);
                    }
                    else
                    {
                        iStatusCode = -800;
                        sStatusMessage = ms.ReadLocalizedText("SPLISTMHANDLER_NOPERMISSION_DELETE");
                        sStatusDetails = ms.ReadLocalizedText("SPLISTMHANDLER_NOPERMISSION_DELETE_DETAIL");
                        RecordImportStatus();
                    }
                }
                // This return skips the folder-reference update, the disposal and the size
                // accounting below.
                return false;
            }
            // A folder type code of 1 goes to the file path, and any other code goes to the folder
            // path.
            if (oSPListFolder.GetFolderType().GetTypeCode() != 1)
            {
                UpdateDocumentSetOrNormalFolder(oSPListFolder, iModifiedTicks);
            }
            else
            {
                UpdateDocumentSetOrNormalFile(oSPListFolder, iModifiedTicks);
            }
            // With UpdateTopLevelOnly set, file rows and root-folder-only runs stop here and
            // return false. Otherwise bFolderAt0 is cleared before the folder references are
            // processed.
            if (oSettings.FolderOptions.UpdateTopLevelOnly)
            {
                if (sItemKind == GlobalConstants.FILE)
                {
                    return false;
                }
                else if (oSettings.FolderOptions.UpdateRootFolderOnly)
                {
                    return false;
                }
                // bFolderAt0 is cleared only on the top-level-only path, just before the folder
                // references are processed.
                bFolderAt0 = false;
            }
            // UpdateFolderReferences runs before the optional delete below, so the folder is still
            // present while its references are processed.
            UpdateFolderReferences(oSPListFolder, iModifiedTicks, isFile);
            // Deleting with the folder structure skips the top folder and requires the folder to
            // qualify; the folder's own URL is passed as the column-name argument.
            if (oSettings.FolderOptions.UpdateWithFolderStructure && oActionOption == ItemActionOptions.Delete && !oSPListFolder.Equals(oTopFolder) && IsQualifiedForUpdate(oSPListFolder, oSPListFolder.GetUrl(), isFile))
            {
                if (!HasNoDeletePermission(oSPListFolder, iModifiedTicks))
                {
                    DropFolder(oSPListFolder);
                }
                else
                {
                    iStatusCode = -800;
                    sStatusMessage = ms.ReadLocalizedText("SPLISTMHANDLER_NOPERMISSION_DELETE");
                    sStatusDetails = ms.ReadLocalizedText("SPLISTMHANDLER_NOPERMISSION_DELETE_DETAIL");
                    RecordImportStatus();
                }
            }
            // The folder is disposed only on this path; the earlier returns leave it undisposed.
            // Setting the parameter to null does not change the caller's reference, which then
            // points to a disposed object.
            if (oSPListFolder != null)
            {
                oSPListFolder.Dispose();
                // Clearing the parameter affects only this method's local copy.
                oSPListFolder = null;
            }
            // iProcessedSize grows by iModifiedTicks once for each item that reaches the end.
            iProcessedSize += iModifiedTicks;
            IncreaseTotalRecordsProcessedCount();
            return isSuccess;
        }

        /// <summary>
        /// Returns true when the column must be skipped because it is the configured reference
        /// column. The name is compared without regard to case. Any other column, a null column, or
        /// an exception gives false, so the column is written.
        /// </summary>
        private bool IsRelatedColumn(ISPListFolder oSPListFolder, MetadataColumn oMetadataColumn)
        {
            try
            {
                // Only the configured reference column is checked against the action below; every
                // other column falls through to false.
                if (oMetadataColumn != null && string.Compare(oSettings.Metadata.ReferenceColumn, oMetadataColumn.GetColumnName(), true, CultureInfo.InvariantCulture) == 0)
                {
                    // CreateNew writes the reference column, UpdateOrCreate skips it only for new
                    // items, and UpdateAll or any other action skips it.
                    switch (oActionOption)
                    {
                        case ItemActionOptions.CreateNew:
                            return false;
                        case ItemActionOptions.UpdateOrCreate:
                            // Under UpdateOrCreate, new items skip the reference column while
                            // existing items get it written.
                            return oSPListFolder.IsNewItem();
                        case ItemActionOptions.UpdateAll:
                        default:
                            return true;
                    }
                }
            }
            catch (Exception e1)
            {
                SPListMLogger.GetInstance().WriteToLog(GlobalConstants.EXCEPTIONCATEGORY, UpdatingMessageConstants.SPLISTMHANDLER_REFERENCECOLUMNCHECK, e1.Message);
            }
            return false;
        }

        /// <summary>
        /// Writes each mapped column of the row into the item and returns the error text gathered
        /// by UpdateAColumn, or an empty string. isMetadataUpdated is set through UpdateAColumn's
        /// ref argument.
        /// </summary>
        private string UpdateRecordToColumn(ISPListFolder oSPListFolder, DataRow drExtractInfo, out bool isMetadataUpdated)
        {
            StringBuilder msgErrorTemporaryFileSize = new StringBuilder();
            isMetadataUpdated = false;
            List<MetadataColumn> lstProcessedColumns = new List<MetadataColumn>();
            MetadataColumn oMetadataColumnInExcel;
            string sColumnValue;
            string sNewSPContentTypeID;
            string sErrorMessage;
            try
            {
                try
                {
                    // Event firing on the list is turned off for the whole loop. The outer finally
                    // turns it back on on every exit, including the return statements inside the
                    // try.
                    oSPList.EnableEventFiring(false);
                    foreach (DataColumn oDataColumnInSource in oImportContext.ImportColumns)
                    {
                        try
                        {
                            oMetadataColumnInExcel = null;
                            // Each source column maps to a metadata column. Several source columns
                            // can map to the same one, so the duplicate check below writes it only
                            // once.
                            oMetadataColumnInExcel = oImportContext.ColumnMappings[oDataColumnInSource];
                            // Skipped columns: unmapped ones, the permission and approver-comments
                            // columns matched by display name, the special columns matched by
                            // internal name, columns already written, and the reference column
                            // when IsRelatedColumn says so.
                            if (oMetadataColumnInExcel == null || string.Compare(GlobalConstants.PERMISSIONFIELD, oMetadataColumnInExcel.GetColumnName(), true, CultureInfo.InvariantCulture) == 0 || string.Compare(GlobalConstants.APPROVERCOMMENTSFIELD, oMetadataColumnInExcel.GetColumnName(), true, CultureInfo.InvariantCulture) == 0 || string.Compare(GlobalConstants.POSTBACKEMAILFIELD, oMetadataColumnInExcel.GetInternalName(), true, CultureInfo.InvariantCulture) == 0 || string.Compare(GlobalConstants.POSTBACEMAILSUBJECTFIELD, oMetadataColumnInExcel.GetInternalName(), true, CultureInfo.InvariantCulture) == 0 || string.Compare(GlobalConstants.POSTBACKEMAILHEADERFIELD, oMetadataColumnInExcel.GetInternalName(), true, CultureInfo.InvariantCulture) == 0 || string.Compare(GlobalConstants.POSTBACKEMAILFOOTERFIELD, oMetadataColumnInExcel.GetInternalName(), true, CultureInfo.InvariantCulture) == 0 || string.Compare(GlobalConstants.APPROVALSTATUSFIELD, oMetadataColumnInExcel.GetInternalName(), true, CultureInfo.InvariantCulture) == 0 || string.Compare(GlobalConstants.FIEID, oMetadataColumnInExcel.GetInternalName(), true, CultureInfo.InvariantCulture) == 0 || string.Compare(GlobalConstants.DOCUMENTSETWELCOMEPAGECOLUMN, oMetadataColumnInExcel.GetInternalName(), true, CultureInfo.InvariantCulture) == 0 || string.Compare(GlobalConstants.EDITFORMTEMPLATENAMECOLUMN, oMetadataColumnInExcel.GetInternalName(), true, CultureInfo.InvariantCulture) == 0 || string.Compare(GlobalConstants.AFTEREDITSTARTWORKFLOW, oMetadataColumnInExcel.GetInternalName(), true, CultureInfo.InvariantCulture) == 0 || lstProcessedColumns.Contains(oMetadataColumnInExcel) || IsRelatedColumn(oSPListFolder, oMetadataColumnInExcel))
                            {
                                continue;
                            }
                            // The column is marked as processed before its value is written, so a
                            // failure below still prevents a second attempt from another source
                            // column.
                            lstProcessedColumns.Add(oMetadataColumnInExcel);
                            // Row columns use '#' where the metadata column name has '.', so
                            // "Doc.Title" is read from the row column "Doc#Title".
                            sColumnValue = drExtractInfo[oMetadataColumnInExcel.GetColumnName().Replace('.', '#')].ToString();
                            sNewSPContentTypeID = string.Empty;
                            sErrorMessage = string.Empty;
                            sErrorMessage = UpdateSPColumnValue(oSPListFolder, oMetadataColumnInExcel, sColumnValue, out sNewSPContentTypeID);
                            // UpdateAColumn receives the builder and appends to it, so errors from
                            // all columns are collected into one string.
                            UpdateAColumn(oMetadataColumnInExcel, sColumnValue, sNewSPContentTypeID, sErrorMessage, msgErrorTemporaryFileSize, ref isMetadataUpdated);
                        }
                        catch (Exception e1)
                        {
                            // A failure on one column is logged and the loop goes on with the next
                            // column.
                            SPListMLogger.GetInstance().WriteToLog(GlobalConstants.EXCEPTIONCATEGORY, UpdatingMessageConstants.SPLISTMHANDLER_EXTRACTVALUEFROMEXCEL, e1.Message);
                        }
                    }
                    // With no collected errors the result is an empty string rather than an empty
                    // builder's text.
                    if (msgErrorTemporaryFileSize.Length == 0)
                    {
                        return string.Empty;
                    }
                    return msgErrorTemporaryFileSize.ToString();
                }
                catch (Exception e1)
                {
                    SPListMLogger.GetInstance().WriteToLog(GlobalConstants.EXCEPTIONCATEGORY, UpdatingMessageConstants.SPLISTMHANDLER_EXTRACTVALUEFROMEXCEL, e1.Message);
                }
            }
            finally
            {
                // Event firing is turned back on whichever way the method exits.
                oSPList.EnableEventFiring(true);
            }
            return string.Empty;
        }

        /// <summary>
        /// Decides whether a column belongs to the folder or the file metadata selection. Filtering
        /// applies only when the item kind is FOLDER; for any other kind every column is accepted.
        /// Names are trimmed but compared with case, so "Title" does not match "title".
        /// </summary>
        private bool IsFieldMetadataColumn(bool isFolder, DataColumn oDataColumn)
        {
            // Every other item kind skips the check and accepts the column.
            if (sItemKind == GlobalConstants.FOLDER)
            {
                if (isFolder)
                {
                    foreach (FolderMetadata sSelectedColumn in oSettings.FolderMetadataColumns)
                    {
                        // This comparison is case-sensitive, unlike IsSourceColumn.
                        if (oDataColumn.ColumnName.Trim() == sSelectedColumn.ColumnName.Trim())
                        {
                            return true;
                        }
                    }
                    return false;
                }
                else
                {
                    foreach (FileMetadata sSelectedColumn in oSettings.FileMetadataColumns)
                    {
                        if (oDataColumn.ColumnName.Trim() == sSelectedColumn.ColumnName.Trim())
                        {
                            return true;
                        }
                    }
                    return false;
                }
            }
            // For items that are not folders, every column counts as metadata.
            return true;
        }

        /// <summary>
        /// Checks only the folder selection: for FOLDER items the trimmed name must match a folder
        /// metadata column exactly, and for other kinds it always gives true.
        /// </summary>
        private bool IsFolderMetadataColumn(DataColumn oDataColumn)
        {
            if (sItemKind == GlobalConstants.FOLDER)
            {
                foreach (FolderMetadata sSelectedColumn in oSettings.FolderMetadataColumns)
                {
                    if (oDataColumn.ColumnName.Trim() == sSelectedColumn.ColumnName.Trim())
                    {
                        return true;
                    }
                }
                return false;
            }
            return true;
        }

        /// <summary>
        /// Checks only the file selection: for FOLDER items the trimmed name must match a file
        /// metadata column exactly, and for other kinds it always gives true.
        /// </summary>
        private bool IsFileMatadataColumn(DataColumn oDataColumn)
        {
            if (sItemKind == GlobalConstants.FOLDER)
            {
                foreach (FileMetadata sSelectedColumn in oSettings.FileMetadataColumns)
                {
                    if (oDataColumn.ColumnName.Trim() == sSelectedColumn.ColumnName.Trim())
                    {
                        return true;
                    }
                }
                return false;
            }
            return true;
        }

        /// <summary>
        /// Checks membership with trimming and without regard to case: " title" is found in a
        /// collection holding "Title ". A null name throws at Trim.
        /// </summary>
        private bool IsSourceColumn(StringCollection sColumns, string sColumnName)
        {
            bool isAvailable = false;
            // The name is trimmed once before the loop, and each entry is trimmed as it is
            // compared.
            sColumnName = sColumnName.Trim();
            foreach (string oSelectedColumn in sColumns)
            {
                if (string.Compare(oSelectedColumn.Trim(), sColumnName, true, CultureInfo.InvariantCulture) == 0)
                {
                    isAvailable = true;
                    break;
                }
            }
            return isAvailable;
        }

        /// <summary>
        /// Validates a content type for a file and writes its resolved name and ID into the file.
        /// It clears sContentTypeUsed first. A null name returns an empty message with
        /// sContentTypeUsed left null.
        /// </summary>
        private string ValidateNonNullContentTypeNameAndSetSPContentTypeUsed(ISPListFile oSPListFile, string sContentTypeName)
        {
            string sErrorMessage = "";
            string sTemporaryChild1 = "";
            string sTemporaryChild2 = "";
            try
            {
                // Clearing sContentTypeUsed first means a failed match cannot leave the previous
                // item's type in place.
                sContentTypeUsed = null;
                if (sContentTypeName != null)
                {
                    foreach (ISPContentType oSPContentType in oSPList.GetContentTypes())
                    {
                        if (string.Compare(oSPContentType.Name, sContentTypeName.Trim(), true, CultureInfo.InvariantCulture) == 0)
                        {
                            sContentTypeUsed = oSPContentType;
                            // Only a type whose ParentPath does not start with PATHSEPARATOR is
                            // accepted for a file; the folder overloads require the opposite. When
                            // a name matches but fails this test, sContentTypeUsed still holds the
                            // matched type and the error message is returned.
                            if (!sContentTypeUsed.ParentPath.StartsWith(GlobalConstants.PATHSEPARATOR, StringComparison.InvariantCultureIgnoreCase))
                            {
                                // Each field's ResolveValue gives two values, and this overload
                                // writes the second one to the file. The ID field is resolved from
                                // ParentPath, not from the name.
                                oImportContext.ContentTypeField.ResolveValue(oSPContentType.Name, ref sTemporaryChild1, ref sTemporaryChild2);
                                oSPListFile.SetFieldValue(oImportContext.ContentTypeField.GetInternalName(), sTemporaryChild2);
                                oImportContext.ContentTypeIdField.ResolveValue(oSPContentType.ParentPath, ref sTemporaryChild1, ref sTemporaryChild2);
                                oSPListFile.SetFieldValue(oImportContext.ContentTypeIdField.GetInternalName(), sTemporaryChild2);
                                break;
                            }
                            else
                            {
                                // A name that matches but fails the path test returns an error,
                                // and sContentTypeUsed still holds the matched type.
                                sErrorMessage = string.Format(ms.ReadLocalizedText("SPLISTMHANDLER_CONTENTTYPE_FILENOTAVAILABLE"), sContentTypeName);
                                break;
                            }
                        }
                    }
                    // A null sContentTypeUsed here means no type had a matching name.
                    if (sContentTypeUsed == null)
                    {
                        sErrorMessage = string.Format(ms.ReadLocalizedText("SPLISTMHANDLER_FILE_CONTENTTYPE_NOTFOUND"), sContentTypeName);
                    }
                }
            }
            catch (Exception e1)
            {
                SPListMLogger.GetInstance().WriteToLog(GlobalConstants.EXCEPTIONCATEGORY, UpdatingMessageConstants.SPLISTMHANDLER_SETCONTENTTYPE, e1.Message);
                // An exception gives an empty message, so the caller does not flag the
                // content-type update as failed.
                return string.Empty;
            }
            return sErrorMessage;
        }

        /// <summary>
        /// Works like the file overload, but accepts only types whose ParentPath starts with
        /// PATHSEPARATOR. It writes the second resolved value into the folder.
        /// </summary>
        private string ValidateNonNullContentTypeNameAndSetSPContentTypeUsed(ISPListFolder oSPListFolder, string sContentTypeName)
        {
            string sErrorMessage = "";
            string sTemporaryChild1 = "";
            string sTemporaryChild2 = "";
            try
            {
                sContentTypeUsed = null;
                if (sContentTypeName != null)
                {
                    foreach (ISPContentType oSPContentType in oSPList.GetContentTypes())
                    {
                        if (string.Compare(oSPContentType.Name, sContentTypeName.Trim(), true, CultureInfo.InvariantCulture) == 0)
                        {
                            sContentTypeUsed = oSPContentType;
                            // The folder rule is the reverse of the file rule: the path must start
                            // with the separator.
                            if (sContentTypeUsed.ParentPath.StartsWith(GlobalConstants.PATHSEPARATOR, StringComparison.InvariantCultureIgnoreCase))
                            {
                                oImportContext.ContentTypeField.ResolveValue(oSPContentType.Name, ref sTemporaryChild1, ref sTemporaryChild2);
                                oSPListFolder.SetFieldValue(oImportContext.ContentTypeField.GetInternalName(), sTemporaryChild2);
                                oImportContext.ContentTypeIdField.ResolveValue(oSPContentType.ParentPath, ref sTemporaryChild1, ref sTemporaryChild2);
                                oSPListFolder.SetFieldValue(oImportContext.ContentTypeIdField.GetInternalName(), sTemporaryChild2);
                                break;
                            }
                            else
                            {
                                sErrorMessage = string.Format(ms.ReadLocalizedText("SPLISTMHANDLER_CONTENTTYPE_FOLDERNOTAVAILABLE"), sContentTypeName);
                                break;
                            }
                        }
                    }
                    if (sContentTypeUsed == null)
                    {
                        sErrorMessage = string.Format(ms.ReadLocalizedText("SPLISTMHANDLER_FILE_CONTENTTYPE_NOTFOUND"), sContentTypeName);
                    }
                }
            }
            catch (Exception e1)
            {
                SPListMLogger.GetInstance().WriteToLog(GlobalConstants.EXCEPTIONCATEGORY, UpdatingMessageConstants.SPLISTMHANDLER_SETCONTENTTYPE, e1.Message);
                return string.Empty;
            }
            return sErrorMessage;

        }

        /// <summary>
        /// Validates a content type for a list item, using the folder rule when isFolderMetadataRow
        /// is true and the file rule otherwise. Unlike the file and folder overloads, it writes the
        /// first resolved value from each ResolveValue call.
        /// </summary>
        private string ValidateNonNullContentTypeNameAndSetSPContentTypeUsed(ISPListItem oSPListItem, string sContentTypeName, bool isFolderMetadataRow)
        {
            string sErrorMessage = "";
            string sTemporaryChild1 = "";
            string sTemporaryChild2 = "";
            try
            {
                sContentTypeUsed = null;
                if (sContentTypeName != null)
                {
                    // The two loops differ only in which ParentPath rule they accept and in the
                    // message key they report.
                    if (isFolderMetadataRow)
                    {
                        foreach (ISPContentType oSPContentType in oSPList.GetContentTypes())
                        {
                            if (string.Compare(oSPContentType.Name, sContentTypeName.Trim(), true, CultureInfo.InvariantCulture) == 0)
                            {
                                sContentTypeUsed = oSPContentType;
                                if (sContentTypeUsed.ParentPath.StartsWith(GlobalConstants.PATHSEPARATOR, StringComparison.InvariantCultureIgnoreCase))
                                {
                                    oImportContext.ContentTypeField.ResolveValue(oSPContentType.Name, ref sTemporaryChild1, ref sTemporaryChild2);
                                    // The first value from ResolveValue is written here, not the
                                    // second as in the other overloads.
                                    oSPListItem.SetFieldValue(oImportContext.ContentTypeField.GetInternalName(), sTemporaryChild1);
                                    oImportContext.ContentTypeIdField.ResolveValue(oSPContentType.ParentPath, ref sTemporaryChild1, ref sTemporaryChild2);
                                    oSPListItem.SetFieldValue(oImportContext.ContentTypeIdField.GetInternalName(), sTemporaryChild1);
                                    break;
                                }
                                else
                                {
                                    sErrorMessage = string.Format(ms.ReadLocalizedText("SPLISTMHANDLER_CONTENTTYPE_FOLDERNOTAVAILABLE"), sContentTypeName);
                                    break;
                                }
                            }
                        }
                    }
                    else
                    {
                        foreach (ISPContentType oSPContentType in oSPList.GetContentTypes())
                        {
                            if (string.Compare(oSPContentType.Name, sContentTypeName.Trim(), true, CultureInfo.InvariantCulture) == 0)
                            {
                                sContentTypeUsed = oSPContentType;
                                // The file rule: the path must not start with the separator.
                                if (!sContentTypeUsed.ParentPath.StartsWith(GlobalConstants.PATHSEPARATOR, StringComparison.InvariantCultureIgnoreCase))
                                {
                                    oImportContext.ContentTypeField.ResolveValue(oSPContentType.Name, ref sTemporaryChild1, ref sTemporaryChild2);
                                    oSPListItem.SetFieldValue(oImportContext.ContentTypeField.GetInternalName(), sTemporaryChild1);
                                    oImportContext.ContentTypeIdField.ResolveValue(oSPContentType.ParentPath, ref sTemporaryChild1, ref sTemporaryChild2);
                                    oSPListItem.SetFieldValue(oImportContext.ContentTypeIdField.GetInternalName(), sTemporaryChild1);
                                    break;
                                }
                                else
                                {
                                    sErrorMessage = string.Format(ms.ReadLocalizedText("SPLISTMHANDLER_CONTENTTYPE_FILENOTAVAILABLE"), sContentTypeName);
                                    break;
                                }
                            }
                        }
                    }
                    if (sContentTypeUsed == null)
                    {
                        sErrorMessage = string.Format(ms.ReadLocalizedText("SPLISTMHANDLER_FOLDER_CONTENTTYPE_NOTFOUND"), sContentTypeName);
                    }
                }
            }
            catch (Exception e1)
            {
                SPListMLogger.GetInstance().WriteToLog(GlobalConstants.EXCEPTIONCATEGORY, UpdatingMessageConstants.SPLISTMHANDLER_SETCONTENTTYPE, e1.Message);
                return string.Empty;
            }
            return sErrorMessage;

        }

        /// <summary>
        /// Builds one system-metadata update for the file from flags and sends it only if at least
        /// one flag is set. ApprovalStatusType must be set beforehand by
        /// UpdateApprovalStatusPendingOrDraftStatus. It always returns true.
        /// </summary>
        private bool SetRecordImportStatusBitmaskValue(ISPListFile oSPListFile)
        {
            bool isUpdated = true;
            // Nothing is done when there is no updater or it is disabled; the method still returns
            // true.
            if (oMetadataUpdater != null && oMetadataUpdater.IsEnabled)
            {
                SPMetadataUpdateDetails oMetadataUpdateDetails = new SPMetadataUpdateDetails();
                oMetadataUpdateDetails.UpdateType = SPMetadataUpdateType.UpdateNone;
                // Approval status is added only when the list has content approval and the
                // configured file status is not None.
                if (oSPList.IsContentApprovalEnabled() && oSettings.Metadata.FileContentApprovalStatus != Pelvera.SPListM.Updating.Model.ContentApprovalStatusOptions.None)
                {

                    oMetadataUpdateDetails.UpdateType |= SPMetadataUpdateType.UpdateApprovalStatus;
                    oMetadataUpdateDetails.ApprovalStatusType = ApprovalStatusType;
                    oMetadataUpdateDetails.Comment = sApprovalComments;
                }
                if (oSettings.Metadata.ImportFileCreatedDate || oSettings.Metadata.ImportFileModifiedDate)
                {
                    oMetadataUpdateDetails.UpdateType |= SPMetadataUpdateType.UpdateSystemDates;
                    if (oSettings.Metadata.ImportFileCreatedDate)
                    {
                        oMetadataUpdateDetails.SystemDateUpdateType |= SPSystemDateUpdateType.UpdateCreated;
                        // DateTime.MinValue in the UTC created value means there is none, so the
                        // local created date is sent marked Local; otherwise the UTC value is sent
                        // marked Utc.
                        if (FileCreatedDateInStringUTC.CompareTo(DateTime.MinValue) == 0)
                        {
                            oMetadataUpdateDetails.CreatedKind = SPSystemDateTimeKind.Local;
                            oMetadataUpdateDetails.Created = dtFileCreatedDate;
                        }
                        else
                        {
                            oMetadataUpdateDetails.CreatedKind = SPSystemDateTimeKind.Utc;
                            oMetadataUpdateDetails.Created = FileCreatedDateInStringUTC;
                        }
                    }
                    if (oSettings.Metadata.ImportFileModifiedDate)
                    {
                        oMetadataUpdateDetails.SystemDateUpdateType |= SPSystemDateUpdateType.UpdateLastModified;
                        // The modified date follows the same rule as the created date:
                        // DateTime.MinValue selects the local value marked Local.
                        if (FileModifiedDateInStringUTC.CompareTo(DateTime.MinValue) == 0)
                        {
                            oMetadataUpdateDetails.ModifiedKind = SPSystemDateTimeKind.Local;
                            oMetadataUpdateDetails.Modified = dtFileModifiedDate;
                        }
                        else
                        {
                            oMetadataUpdateDetails.ModifiedKind = SPSystemDateTimeKind.Utc;
                            oMetadataUpdateDetails.Modified = FileModifiedDateInStringUTC;
                        }
                    }
                }
                // Modified-by is written for any user except the system-account string.
                if (sUserPermissionToDate != GlobalConstants.SYSTEMACCOUNTSTRING)
                {
                    oMetadataUpdateDetails.UpdateType |= SPMetadataUpdateType.PersistSystemUsers;
                    oMetadataUpdateDetails.SystemUserUpdateType |= SPSystemUserUpdateType.UpdateLastModifiedBy;
                    oMetadataUpdateDetails.ModifiedBy = sUserPermissionToDate;
                }
                // When no flag was added, UpdateMetadata is not called at all.
                if (oMetadataUpdateDetails.UpdateType != SPMetadataUpdateType.UpdateNone)
                {
                    oMetadataUpdater.UpdateMetadata(oSPListFile.GetUrl(), oMetadataUpdateDetails);
                }
            }
            // The result does not reflect whether UpdateMetadata ran or succeeded.
            return isUpdated;
        }

        #endregion

        #region -- field value update methods --
        /// <summary>
        /// Sets ApprovalStatusType from an approval value and returns an error text for a value it
        /// does not recognize, otherwise an empty string.
        /// </summary>
        private string UpdateApprovalStatusPendingOrDraftStatus(string sApprovalStatusValue, bool bIsVersioningEnabled)
        {
            string sError = "";
            try
            {
                // The default is Pending, so a null value leaves the item pending.
                ApprovalStatusType = SPListMListManagement.SPContentApprovalStatusType.Pending;
                // Without versioning and with draft visibility on, the default becomes Draft.
                if (!bIsVersioningEnabled && oSPList.IsDraftVisibilityEnabled())
                {
                    ApprovalStatusType = SPListMListManagement.SPContentApprovalStatusType.Draft;
                }
                // A non-null value is trimmed and compared without regard to case against each
                // status constant in turn; the first match sets the status.
                if (sApprovalStatusValue != null)
                {
                    if (string.Compare(GlobalConstants.APPROVEDSTATUS, sApprovalStatusValue.Trim(), true, CultureInfo.InvariantCulture) == 0)
                    {
                        ApprovalStatusType = SPListMListManagement.SPContentApprovalStatusType.Approved;
                    }
                    else if (string.Compare(GlobalConstants.REJECTEDSTATUS, sApprovalStatusValue.Trim(), true, CultureInfo.InvariantCulture) == 0)
                    {
                        ApprovalStatusType = SPListMListManagement.SPContentApprovalStatusType.Denied;
                    }
                    else if (string.Compare(GlobalConstants.PENDINGSTATUS, sApprovalStatusValue.Trim(), true, CultureInfo.InvariantCulture) == 0)
                    {
                        ApprovalStatusType = SPListMListManagement.SPContentApprovalStatusType.Pending;
                    }
                    else if (string.Compare(GlobalConstants.DRAFTSTATUS, sApprovalStatusValue.Trim(), true, CultureInfo.InvariantCulture) == 0)
                    {
                        ApprovalStatusType = SPListMListManagement.SPContentApprovalStatusType.Draft;
                    }
                    else if (string.Compare(GlobalConstants.SCHEDULEDSTATUS, sApprovalStatusValue.Trim(), true, CultureInfo.InvariantCulture) == 0)
                    {
                        ApprovalStatusType = SPListMListManagement.SPContentApprovalStatusType.Scheduled;
                    }
                    else
                    {
                        // An unrecognized value leaves the default status in place and returns a
                        // formatted error that names the value.
                        sError = string.Format(ms.ReadLocalizedText("SPLISTMHANDLER_UNKNOWNSTATUSSET"), sApprovalStatusValue);
                    }
                }
            }
            catch (Exception e1)
            {
                // On an exception the error is only logged; the method returns an empty string,
                // and ApprovalStatusType keeps whatever was set before the throw.
                SPListMLogger.GetInstance().WriteToLog(GlobalConstants.EXCEPTIONCATEGORY, UpdatingMessageConstants.SPLISTMHANDLER_APPROVALSTATUSUPDATE, e1.Message);
            }
            return sError;
        }
        #endregion
    }
}
