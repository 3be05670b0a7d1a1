/*
 * Builds and applies metadata updates for imported files, folders and subfolders, and prepares the
 * rule strings and scratch table used to filter items during an import. The three Update*Metadata
 * methods gather approval status, system dates and system users from class fields into one
 * SPMetadataUpdateDetails. They hand it to the file/folder operator only when that operator's
 * MetadataExists is true and at least one part was chosen. For dates and approval status, the
 * Get*ColumnNamesToQuery helpers cover exactly the opposite case and return column-name text
 * instead. GetRuleString sets updateFile and updateFolder, builds udtFileOrFolderItem, and joins
 * the update and delete rules into updateRuleQuery and fileUnqUrl; PrepareUdtTable and
 * UpdateRuleInternalFormatting extend that table and those rules afterwards.
 */
#region NameSpaces Refernced

using System;
using System.Collections.Generic;
using System.Text;
using System.IO;
using System.Xml.Serialization;
using System.Data;
using System.Globalization;

using Pelvera.Common.Logging;

using DT = System.Data;

using PROPERTIES = Pelvera.SPListM.Properties.Resources;

using Pelvera.SPListM.Updating.Model;
using SPListMResources = Pelvera.SPListM.Updating.Resources.SPListMResources;
using Pelvera.SPListM.Updating.SPListMListManagement;
#endregion

namespace Pelvera.SPListM.Updating
{
    /// <summary>
    /// This class contains the Metod to do Import
    /// </summary>
    public partial class SPListMFileFolderUpdation : ISPListMFileFolderUpdation
    {
        #region Private Methods
        #region MetadataFunctions
        /// <summary>
        /// Builds one SPMetadataUpdateDetails for a file from the class's file fields and settings,
        /// and passes it with newRowValues to SetItemMetadata. Returns false only when an exception
        /// is caught and logged. It returns true and sends nothing when the operator is null, when
        /// MetadataExists is false, or when no part was selected.
        /// </summary>
        private bool UpdateFileMetadata(ListItemValues newRowValues)
        {
            bool callResult = true;
            SPMetadataUpdateDetails updateDetails = null;

            try
            {
                updateDetails = new SPMetadataUpdateDetails();
                // UpdateType starts at UpdateNone and each section below ORs in its own flag, so
                // the final value records every part chosen; approval plus the created date, for
                // example, gives UpdateApprovalStatus | UpdateSystemDates. SuppressVersion is set
                // here and in UpdateFolderMetadata but not in UpdateSubFolderMetadata.
                updateDetails.UpdateType = SPMetadataUpdateType.UpdateNone;
                updateDetails.SuppressVersion = true;

                // The null test must come first: && short-circuits, so MetadataExists is read only
                // on an existing operator. When this test fails, GetDateTimeColumnNamesToQuery and
                // the sibling helpers are the ones that return column names for the requested
                // values.
                if (updationFileFolderOperator != null && updationFileFolderOperator.MetadataExists)
                {
                    // Approval status is sent only when the target supports content approval and
                    // the file setting is not None. approvalStatusType and approvalComment are
                    // shared fields, so the file, folder and subfolder methods all send the same
                    // status and comment.
                    if (UpdateDetailInfo.SupportsContentApproval() && updationSettings.Metadata.FileContentApprovalStatus != ContentApprovalStatusOptions.None)
                    {
                        updateDetails.UpdateType |= SPMetadataUpdateType.UpdateApprovalStatus;

                        updateDetails.ApprovalStatusType = approvalStatusType;
                        updateDetails.Comment = approvalComment;
                    }

                    // Either date setting turns on UpdateSystemDates. The inner checks then OR
                    // UpdateCreated and UpdateLastModified into SystemDateUpdateType
                    // independently, so with both settings on, SystemDateUpdateType holds both
                    // flags.
                    if ((updationSettings.Metadata.ImportFileCreatedDate || updationSettings.Metadata.ImportFileModifiedDate))
                    {
                        updateDetails.UpdateType |= SPMetadataUpdateType.UpdateSystemDates;

                        if (updationSettings.Metadata.ImportFileCreatedDate)
                        {
                            updateDetails.SystemDateUpdateType |= SPSystemDateUpdateType.UpdateCreated;

                            // if TimeZoneInfo is MinValue(There is no column Available in the Source File for it) then 
                            // we treat the date and time value in source file as local date time.                            
                            if (fileCreatedDateTimeZone.CompareTo(DateTime.MinValue) == 0)
                            {
                                // Only exact equality with DateTime.MinValue selects the local
                                // value. Any other value of fileCreatedDateTimeZone, however
                                // early, is sent as UTC.
                                updateDetails.CreatedKind = SPSystemDateTimeKind.Local;
                                updateDetails.Created = fileCreatedDateTimeLocal;
                            }
                            else
                            {
                                updateDetails.CreatedKind = SPSystemDateTimeKind.Utc;
                                updateDetails.Created = fileCreatedDateTimeZone;
                            }
                        }

                        if (updationSettings.Metadata.ImportFileModifiedDate)
                        {
                            updateDetails.SystemDateUpdateType |= SPSystemDateUpdateType.UpdateLastModified;

                            // if TimeZoneInfo is MinValue(There is no column Available in the Source File for it) then 
                            // we treat the date and time value in source file as local date time.
                            if (fileModifiedDateTimeZone.CompareTo(DateTime.MinValue) == 0)
                            {
                                updateDetails.ModifiedKind = SPSystemDateTimeKind.Local;
                                updateDetails.Modified = fileModifiedDateTimeLocal;
                            }
                            else
                            {
                                updateDetails.ModifiedKind = SPSystemDateTimeKind.Utc;
                                updateDetails.Modified = fileModifiedDateTimeZone;
                            }
                        }
                    }

                    // This section is gated by the column values, not by the import settings. It
                    // runs when either the created-by value or the modified-by value differs from
                    // ADMIN_STRING, and is skipped only when both equal it.
                    if (fileCreatedByColumnValue != PROPERTIES.ADMIN_STRING || fileModifiedByColumnValue != PROPERTIES.ADMIN_STRING)
                    {
                        updateDetails.UpdateType |= SPMetadataUpdateType.UpdateSystemUsers;

                        // The import settings choose which user fields to update. The final else
                        // covers every case in which ImportFileCreatedBy is false.
                        if (updationSettings.Metadata.ImportFileCreatedBy && updationSettings.Metadata.ImportFileModifiedBy)
                        {
                            updateDetails.SystemUserUpdateType = SPSystemUserUpdateType.UpdateCreatedBy | SPSystemUserUpdateType.UpdateLastModifiedBy;
                        }
                        else if (updationSettings.Metadata.ImportFileCreatedBy)
                        {
                            updateDetails.SystemUserUpdateType = SPSystemUserUpdateType.UpdateCreatedBy;
                        }
                        else
                        {
                            updateDetails.SystemUserUpdateType = SPSystemUserUpdateType.UpdateLastModifiedBy;
                        }

                        // Both user values are copied whichever branch ran; only
                        // SystemUserUpdateType differs between the branches.
                        updateDetails.CreatedBy = fileCreatedByColumnValue;
                        updateDetails.ModifiedBy = fileModifiedByColumnValue;
                    }

                    // When no section set a flag, no call is made to the operator, so a file with
                    // nothing to update costs no round trip.
                    if (updateDetails.UpdateType != SPMetadataUpdateType.UpdateNone)
                    {
                        updationFileFolderOperator.SetItemMetadata(newRowValues, updateDetails);
                    }
                }
            }
            catch (Exception objExp)
            {
                // Any exception in building or sending is logged with the file metadata messages
                // and reported to the caller as false instead of being rethrown.
                callResult = false;

                Logger.GetLogger().WriteToLog(PROPERTIES.IN_FILTER_INFO,
                    SPListMResources.UPDATING_FILE_METADATA_EXCEPTION,
                    SPListMResources.UPDATING_METADATA_AVOID_UPDATE, objExp.Message);
            }

            return callResult;
        }

        /// <summary>
        /// Folder counterpart of UpdateFileMetadata. It follows the same steps, driven by the
        /// Folder* settings and the folder date and user fields, and ends in SetItemMetadata. It
        /// returns false only after a caught exception.
        /// </summary>
        private bool UpdateFolderMetadata(ListItemValues newRowValues)
        {
            bool callResult = true;
            SPMetadataUpdateDetails updateDetails = null;

            try
            {
                updateDetails = new SPMetadataUpdateDetails();
                updateDetails.UpdateType = SPMetadataUpdateType.UpdateNone;
                updateDetails.SuppressVersion = true;

                if (updationFileFolderOperator != null && updationFileFolderOperator.MetadataExists)
                {
                    // Uses FolderContentApprovalStatus as the gate but sends the same shared
                    // approvalStatusType and approvalComment as the file path.
                    if (UpdateDetailInfo.SupportsContentApproval() && updationSettings.Metadata.FolderContentApprovalStatus != ContentApprovalStatusOptions.None)
                    {
                        updateDetails.UpdateType |= SPMetadataUpdateType.UpdateApprovalStatus;

                        updateDetails.ApprovalStatusType = approvalStatusType;
                        updateDetails.Comment = approvalComment;
                    }

                    if ((updationSettings.Metadata.ImportFolderCreatedDate || updationSettings.Metadata.ImportFolderModifiedDate))
                    {
                        updateDetails.UpdateType |= SPMetadataUpdateType.UpdateSystemDates;

                        if (updationSettings.Metadata.ImportFolderCreatedDate)
                        {
                            updateDetails.SystemDateUpdateType |= SPSystemDateUpdateType.UpdateCreated;

                            // if TimeZoneInfo is MinValue(There is no column Available in the Source File for it) then 
                            // we treat the date and time value in source file as local date time.
                            if (folderCreatedDateTimeZone.CompareTo(DateTime.MinValue) == 0)
                            {
                                updateDetails.CreatedKind = SPSystemDateTimeKind.Local;
                                updateDetails.Created = folderCreatedDateTimeLocal;
                            }
                            else
                            {
                                updateDetails.CreatedKind = SPSystemDateTimeKind.Utc;
                                updateDetails.Created = folderCreatedDateTimeZone;
                            }
                        }

                        if (updationSettings.Metadata.ImportFolderModifiedDate)
                        {
                            updateDetails.SystemDateUpdateType |= SPSystemDateUpdateType.UpdateLastModified;

                            // if TimeZoneInfo is MinValue(There is no column Available in the Source File for it) then 
                            // we treat the date and time value in source file as local date time.
                            if (folderModifiedDateTimeZone.CompareTo(DateTime.MinValue) == 0)
                            {
                                updateDetails.ModifiedKind = SPSystemDateTimeKind.Local;
                                updateDetails.Modified = folderModifiedDateTimeLocal;
                            }
                            else
                            {
                                updateDetails.ModifiedKind = SPSystemDateTimeKind.Utc;
                                updateDetails.Modified = folderModifiedDateTimeZone;
                            }
                        }
                    }

                    // Same gate as for files: the users section runs unless both folder user
                    // values equal ADMIN_STRING, independent of the ImportFolderCreatedBy and
                    // ImportFolderModifiedBy settings.
                    if (folderCreatedByColumnValue != PROPERTIES.ADMIN_STRING || folderModifiedByColumnValue != PROPERTIES.ADMIN_STRING)
                    {
                        updateDetails.UpdateType |= SPMetadataUpdateType.UpdateSystemUsers;

                        if (updationSettings.Metadata.ImportFolderCreatedBy && updationSettings.Metadata.ImportFolderModifiedBy)
                        {
                            updateDetails.SystemUserUpdateType = SPSystemUserUpdateType.UpdateCreatedBy | SPSystemUserUpdateType.UpdateLastModifiedBy;
                        }
                        else if (updationSettings.Metadata.ImportFolderCreatedBy)
                        {
                            updateDetails.SystemUserUpdateType = SPSystemUserUpdateType.UpdateCreatedBy;
                        }
                        else
                        {
                            updateDetails.SystemUserUpdateType = SPSystemUserUpdateType.UpdateLastModifiedBy;
                        }

                        updateDetails.CreatedBy = folderCreatedByColumnValue;
                        updateDetails.ModifiedBy = folderModifiedByColumnValue;
                    }

                    if (updateDetails.UpdateType != SPMetadataUpdateType.UpdateNone)
                    {
                        updationFileFolderOperator.SetItemMetadata(newRowValues, updateDetails);
                    }
                }
            }
            catch (Exception objExp)
            {
                // Logged with the folder-specific messages; the caller sees false.
                callResult = false;

                Logger.GetLogger().WriteToLog(PROPERTIES.IN_FILTER_INFO,
                    SPListMResources.UPDATING_FOLDER_METADATA_EXCEPTION,
                    SPListMResources.UPDATING_FOLDER_METADATA_AVOID_UPDATE, objExp.Message);
            }

            return callResult;
        }

        /// <summary>
        /// Subfolder variant addressed by item id. It reuses the folder settings and folder fields,
        /// so it sends the same dates, users and approval that UpdateFolderMetadata would, through
        /// SetSubFolderItemMetadata. It has no try block, so an exception reaches the caller;
        /// whenever it returns, the result is true.
        /// </summary>
        private bool UpdateSubFolderMetadata(SubFolderItemValues newRowValues)
        {
            bool callResult = true;

            if (updationFileFolderOperator != null && updationFileFolderOperator.MetadataExists)
            {
                SPMetadataUpdateDetails updateDetails = new SPMetadataUpdateDetails();
                updateDetails.UpdateType = SPMetadataUpdateType.UpdateNone;
                // IsFolder is set and SuppressVersion is left unset here, which is how these
                // details differ from the ones UpdateFolderMetadata builds.
                updateDetails.IsFolder = true;

                if (UpdateDetailInfo.SupportsContentApproval() && updationSettings.Metadata.FolderContentApprovalStatus != ContentApprovalStatusOptions.None)
                {
                    updateDetails.UpdateType |= SPMetadataUpdateType.UpdateApprovalStatus;

                    updateDetails.ApprovalStatusType = approvalStatusType;
                    updateDetails.Comment = approvalComment;
                }

                if ((updationSettings.Metadata.ImportFolderCreatedDate || updationSettings.Metadata.ImportFolderModifiedDate))
                {
                    updateDetails.UpdateType |= SPMetadataUpdateType.UpdateSystemDates;

                    if (updationSettings.Metadata.ImportFolderCreatedDate)
                    {
                        updateDetails.SystemDateUpdateType |= SPSystemDateUpdateType.UpdateCreated;

                        // if TimeZoneInfo is MinValue(There is no column Available in the Source File for it) then 
                        // we treat the date and time value in source file as local date time.
                        if (folderCreatedDateTimeZone.CompareTo(DateTime.MinValue) == 0)
                        {
                            updateDetails.CreatedKind = SPSystemDateTimeKind.Local;
                            updateDetails.Created = folderCreatedDateTimeLocal;
                        }
                        else
                        {
                            updateDetails.CreatedKind = SPSystemDateTimeKind.Utc;
                            updateDetails.Created = folderCreatedDateTimeZone;
                        }
                    }

                    if (updationSettings.Metadata.ImportFolderModifiedDate)
                    {
                        updateDetails.SystemDateUpdateType |= SPSystemDateUpdateType.UpdateLastModified;

                        // if TimeZoneInfo is MinValue(There is no column Available in the Source File for it) then 
                        // we treat the date and time value in source file as local date time.
                        if (folderModifiedDateTimeZone.CompareTo(DateTime.MinValue) == 0)
                        {
                            updateDetails.ModifiedKind = SPSystemDateTimeKind.Local;
                            updateDetails.Modified = folderModifiedDateTimeLocal;
                        }
                        else
                        {
                            updateDetails.ModifiedKind = SPSystemDateTimeKind.Utc;
                            updateDetails.Modified = folderModifiedDateTimeZone;
                        }
                    }
                }

                if (folderCreatedByColumnValue != PROPERTIES.ADMIN_STRING || folderModifiedByColumnValue != PROPERTIES.ADMIN_STRING)
                {
                    updateDetails.UpdateType |= SPMetadataUpdateType.UpdateSystemUsers;

                    if (updationSettings.Metadata.ImportFolderCreatedBy && updationSettings.Metadata.ImportFolderModifiedBy)
                    {
                        updateDetails.SystemUserUpdateType = SPSystemUserUpdateType.UpdateCreatedBy | SPSystemUserUpdateType.UpdateLastModifiedBy;
                    }
                    else if (updationSettings.Metadata.ImportFolderCreatedBy)
                    {
                        updateDetails.SystemUserUpdateType = SPSystemUserUpdateType.UpdateCreatedBy;
                    }
                    else
                    {
                        updateDetails.SystemUserUpdateType = SPSystemUserUpdateType.UpdateLastModifiedBy;
                    }

                    updateDetails.CreatedBy = folderCreatedByColumnValue;
                    updateDetails.ModifiedBy = folderModifiedByColumnValue;
                }

                if (updateDetails.UpdateType != SPMetadataUpdateType.UpdateNone)
                {
                    // Only the item id taken from newRowValues is passed on, not the row values
                    // themselves.
                    updationFileFolderOperator.SetSubFolderItemMetadata(newRowValues.GetItemId(), updateDetails);
                }
            }

            return callResult;
        }

        /// <summary>
        /// Returns the date column names to query for files (isFile true) or for folders. It does
        /// so only when a date import setting is on and the operator is null or lacks metadata.
        /// That is the exact opposite of the condition under which the Update*Metadata methods send
        /// dates themselves; otherwise the result is an empty string.
        /// </summary>
        private string GetDateTimeColumnNamesToQuery(bool isFile)
        {
            string dateTimeColumnNames = "";

            if (isFile)
            {
                if ((updationSettings.Metadata.ImportFileCreatedDate || updationSettings.Metadata.ImportFileModifiedDate)

                    && (updationFileFolderOperator == null || !updationFileFolderOperator.MetadataExists))
                {
                    if (updationSettings.Metadata.ImportFileCreatedDate)
                    {
                        dateTimeColumnNames = PROPERTIES.CREATED_COLUMN;
                    }

                    if (updationSettings.Metadata.ImportFileModifiedDate)
                    {
                        // The first name chosen decides the wording for modified. Created only
                        // gives CREATED_COLUMN + VALUE_COLUMNS, and modified only gives
                        // MODIFIED_COLUMN + VALUE_COLUMNS. Both give CREATED_COLUMN +
                        // AND_MODIFIED_COLUMN + VALUE_COLUMNS.
                        dateTimeColumnNames += dateTimeColumnNames == "" ? PROPERTIES.MODIFIED_COLUMN : PROPERTIES.AND_MODIFIED_COLUMN;
                    }

                    // VALUE_COLUMNS is appended once, after the names, and only inside this
                    // branch, so an empty result never carries it.
                    dateTimeColumnNames += PROPERTIES.VALUE_COLUMNS;
                }
            }
            else
            {
                // The folder branch splits the same two conditions into nested ifs; the outcome
                // matches the combined test in the file branch.
                if (updationSettings.Metadata.ImportFolderCreatedDate || updationSettings.Metadata.ImportFolderModifiedDate)
                {
                    if (updationFileFolderOperator == null || !updationFileFolderOperator.MetadataExists)
                    {
                        if (updationSettings.Metadata.ImportFolderCreatedDate)
                        {
                            dateTimeColumnNames = PROPERTIES.CREATED_COLUMN;
                        }

                        if (updationSettings.Metadata.ImportFolderModifiedDate)
                        {
                            dateTimeColumnNames += dateTimeColumnNames == "" ? PROPERTIES.MODIFIED_COLUMN : PROPERTIES.AND_MODIFIED_COLUMN;
                        }

                        dateTimeColumnNames += PROPERTIES.VALUE_COLUMNS;
                    }
                }
            }

            return dateTimeColumnNames;
        }

        /// <summary>
        /// Same pattern as GetDateTimeColumnNamesToQuery, for the created-by and modified-by
        /// columns: text only when a user setting is on and the operator cannot set metadata, empty
        /// otherwise. This test uses the settings, while the users section of the update methods is
        /// gated by the ADMIN_STRING comparison.
        /// </summary>
        private string GetUserColumnNamesToQuery(bool isFile)
        {
            string userColumnNames = "";

            if (isFile)
            {
                if ((updationSettings.Metadata.ImportFileCreatedBy || updationSettings.Metadata.ImportFileModifiedBy)
                    && (updationFileFolderOperator == null || !updationFileFolderOperator.MetadataExists))
                {
                    if (updationSettings.Metadata.ImportFileCreatedBy)
                    {
                        userColumnNames = PROPERTIES.CREATEDBY_COLUMN;
                    }

                    if (updationSettings.Metadata.ImportFileModifiedBy)
                    {
                        // Created-by comes first, then MODIFIEDBY_COLUMN on its own or
                        // AND_MODIFIEDBY_COLUMN after created-by, then a single VALUE_COLUMNS, as
                        // for the date names.
                        userColumnNames += userColumnNames == "" ? PROPERTIES.MODIFIEDBY_COLUMN : PROPERTIES.AND_MODIFIEDBY_COLUMN;
                    }

                    userColumnNames += PROPERTIES.VALUE_COLUMNS;
                }
            }
            else
            {
                if (updationSettings.Metadata.ImportFolderCreatedBy || updationSettings.Metadata.ImportFolderModifiedBy)
                {
                    if (updationFileFolderOperator == null || !updationFileFolderOperator.MetadataExists)
                    {
                        if (updationSettings.Metadata.ImportFolderCreatedBy)
                        {
                            userColumnNames = PROPERTIES.CREATEDBY_COLUMN;
                        }

                        if (updationSettings.Metadata.ImportFolderModifiedBy)
                        {
                            userColumnNames += userColumnNames == "" ? PROPERTIES.MODIFIEDBY_COLUMN : PROPERTIES.AND_MODIFIEDBY_COLUMN;
                        }

                        userColumnNames += PROPERTIES.VALUE_COLUMNS;
                    }
                }
            }

            return userColumnNames;
        }

        /// <summary>
        /// Returns APPROVALSTATUS_COLUMN when an approval status is requested but cannot be sent
        /// through the operator: approval unsupported, operator null, or no metadata. These are
        /// exactly the cases in which the update methods skip their approval section, so each
        /// requested status is handled by one path or the other. Otherwise it returns empty.
        /// </summary>
        private string GetContentApprovalColumnNamesToQuery(bool isFile)
        {
            string contentAppColumnNames = "";

            if (isFile)
            {
                if (updationSettings.Metadata.FileContentApprovalStatus != ContentApprovalStatusOptions.None
                    && (!UpdateDetailInfo.SupportsContentApproval() || updationFileFolderOperator == null || !updationFileFolderOperator.MetadataExists))
                {
                    contentAppColumnNames = PROPERTIES.APPROVALSTATUS_COLUMN;
                }
            }
            else
            {
                if (updationSettings.Metadata.FolderContentApprovalStatus != ContentApprovalStatusOptions.None)
                {
                    if (!UpdateDetailInfo.SupportsContentApproval() || updationFileFolderOperator == null || !updationFileFolderOperator.MetadataExists)
                    {
                        contentAppColumnNames = PROPERTIES.APPROVALSTATUS_COLUMN;
                    }
                }
            }

            return contentAppColumnNames;
        }

        /// <summary>
        /// Fills the placeholders in actionRule with this item's values: FileName for the file-name
        /// placeholder and ShownColumns for the folder placeholder. For files, the file-unique
        /// placeholder is also renamed to its internal column. If anything throws, such as on a
        /// null actionRule or ShownColumns, the error is logged and an empty string is returned.
        /// </summary>
        private string PrepareRuleString(string actionRule, bool isFile)
        {
            string ruleString = string.Empty;
            string applyImportConditionRule = ShownColumns;

            try
            {
                ruleString = actionRule;

                if (isFile)
                {
                    ruleString = ruleString.Replace(PROPERTIES.FILE_UNIQUE_RESOURCE_COULUMN, PROPERTIES.FILE_UNIQUE_RESOURCE_INTERNAL_COULUMN);
                    ruleString = ruleString.Replace(PROPERTIES.FILE_NAME_COLUMN, FileName);

                    // When ShownColumns already holds the internal name, it is inserted as is.
                    // Otherwise its file-unique placeholder is swapped first. string.Replace
                    // returns a new string, so ShownColumns itself is left unchanged for later
                    // calls.
                    if (applyImportConditionRule.Contains(PROPERTIES.FILE_UNIQUE_RESOURCE_INTERNAL_COULUMN))
                    {
                        ruleString = ruleString.Replace(PROPERTIES.FOLDER_UNIQUE_RESOURCE_COULUMN, applyImportConditionRule);
                    }
                    else
                    {
                        ruleString = ruleString.Replace(PROPERTIES.FOLDER_UNIQUE_RESOURCE_COULUMN, applyImportConditionRule.Replace(PROPERTIES.FILE_UNIQUE_RESOURCE_COULUMN, PROPERTIES.FILE_UNIQUE_RESOURCE_INTERNAL_COULUMN));
                    }
                }
                else
                {
                    // Folders get no renaming of the file-unique placeholder, and ShownColumns is
                    // inserted unchanged.
                    ruleString = ruleString.Replace(PROPERTIES.FILE_NAME_COLUMN, FileName);
                    ruleString = ruleString.Replace(PROPERTIES.FOLDER_UNIQUE_RESOURCE_COULUMN, applyImportConditionRule);
                }
            }
            catch (Exception objExp)
            {
                ruleString = "";
                Logger.GetLogger().WriteToLog(PROPERTIES.IN_RULE_STRING_INFO, SPListMResources.PREPARE_RULE_STRING_EXCEPTION, objExp.Message);
            }

            return ruleString;
        }

        /// <summary>
        /// Entry point for rule preparation. updateFile comes from the update settings'
        /// ApplyImportCondition and updateFolder from the delete settings'. When either is on, it
        /// builds udtFileOrFolderItem and then the joined rule queries. With both off, the table
        /// and the queries are left untouched.
        /// </summary>
        private void GetRuleString()
        {
            try
            {
                updateFile = updationSettings.UpdateRuleSettings.ApplyImportCondition;
                updateFolder = updationSettings.DeleteRuleSettings.ApplyImportCondition;

                if (updateFile || updateFolder)
                {
                    // A fresh empty table is made first, so the fixed columns below are still
                    // added when dtImportData is null.
                    udtFileOrFolderItem = new DT::DataTable();

                    if (dtImportData != null)
                    {
                        // Clone copies the import table's columns and constraints but no rows, and
                        // each copied column is then renamed by appending IMPORT_APPENDSTRING. If
                        // any resulting name clashes with one of the fixed columns added next,
                        // Columns.Add throws DuplicateNameException, which the outer catch logs.
                        udtFileOrFolderItem = dtImportData.Clone();

                        foreach (DataColumn csvColumn in udtFileOrFolderItem.Columns)
                        {
                            csvColumn.ColumnName += PROPERTIES.IMPORT_APPENDSTRING;
                        }
                    }
                    // Folder created and modified are DateTime columns; every other fixed column
                    // below is a string column.
                    udtFileOrFolderItem.Columns.Add(new DataColumn(PROPERTIES.FOLDER_CREATED_COLUMN, typeof(DateTime)));
                    udtFileOrFolderItem.Columns.Add(new DataColumn(PROPERTIES.FOLDER_MODIFIED_COLUMN, typeof(DateTime)));
                    // FILE_NAME_TEXT is typed as string here. Rule values compared against this
                    // column are converted to that type by the table.
                    udtFileOrFolderItem.Columns.Add(new DataColumn(PROPERTIES.FILE_NAME_TEXT, typeof(string)));
                    udtFileOrFolderItem.Columns.Add(new DataColumn(PROPERTIES.FOLDER_NAME_TEXT, typeof(string)));
                    udtFileOrFolderItem.Columns.Add(new DataColumn(PROPERTIES.FILES_UNIQUE_RESOURCE_INTERNAL_COULUMN, typeof(string)));
                    udtFileOrFolderItem.Columns.Add(new DataColumn(PROPERTIES.FOLDERS_UNIQUE_RESOURCE_INTERNAL_COULUMN, typeof(string)));
                    udtFileOrFolderItem.Columns.Add(new DataColumn(PROPERTIES.APP_ROOT_FOLDER_PATH_COLUMN, typeof(string)));
                    udtFileOrFolderItem.Columns.Add(new DataColumn(PROPERTIES.FOLDER_PATH_COLUMN, typeof(string)));
                    udtFileOrFolderItem.Columns.Add(new DataColumn(PROPERTIES.PROPERTIES_INTERNAL_FILE_NAME_COLUMN, typeof(string)));
                    udtFileOrFolderItem.Columns.Add(new DataColumn(PROPERTIES.PROPERTIES_INTERNAL_FOLDER_NAME_COLUMN, typeof(string)));
                    udtFileOrFolderItem.Columns.Add(new DataColumn(PROPERTIES.PROPERTIES_INTERNAL_FILE_PATH_COLUMN, typeof(string)));
                    udtFileOrFolderItem.Columns.Add(new DataColumn(PROPERTIES.PROPERTIES_INTERNAL_FOLDER_PATH_COLUMN, typeof(string)));
                    {
                        // This inner try keeps a failure in building the rule queries apart from a
                        // failure in building the table. The table stays in place and a different
                        // message is logged.
                        try
                        {
                            UpdateRuleSettings objUpdateRuleSettings = updationSettings.UpdateRuleSettings;
                            List<UpdateRules> currentMetadataUpdateRuleList = updationSettings.metadataRules;

                            DeleteRuleSettings objDeleteRuleSettings = updationSettings.DeleteRuleSettings;
                            List<DeleteRules> currentDeleteRuleList = updationSettings.deleteRules;

                            // Each list is processed only when it is non-null and non-empty. An
                            // empty list leaves updateRuleQuery or fileUnqUrl unchanged.
                            if (currentMetadataUpdateRuleList != null && currentMetadataUpdateRuleList.Count > 0)
                            {
                                InternalQueryForUpdateRule(currentMetadataUpdateRuleList);
                            }

                            if (currentDeleteRuleList != null && currentDeleteRuleList.Count > 0)
                            {
                                // Both helpers reset combineRuleContainsText to true before
                                // scanning, so when both lists have rules, the value left
                                // afterwards comes from the delete rules alone.
                                InternalQueryForFileFolderDelete(currentDeleteRuleList);
                            }
                        }
                        catch (Exception objExp)
                        {
                            Logger.GetLogger().WriteToLog(PROPERTIES.IN_RULE_INFO, SPListMResources.PREPARE_INTERNAL_APPLY_IMPORT_CONDITION_COLUMNS_EXCEPTION, objExp.Message);
                        }
                    }
                }
            }
            catch (Exception objExp)
            {
                Logger.GetLogger().WriteToLog(PROPERTIES.IN_RULE_INFO, SPListMResources.PREPARE_UDT_TABLE_FOR_APPLY_IMPORT_CONDITION_EXCEPTION, objExp.Message);
            }
        }

        /// <summary>
        /// Joins each rule's InternalRule, followed by CONDITION_RELATION_STRING, into
        /// updateRuleQuery, trimming the ends of the whole text. It also computes
        /// combineRuleContainsText, which starts true and falls to false for the rest of the call
        /// in two cases: a rule's column name ends with COLUMNNAME_DISPALY_SUFFIX and is not one of
        /// four fixed name columns, or FolderContentTypeOption is UseDefault.
        /// </summary>
        private void InternalQueryForUpdateRule(List<UpdateRules> lstUpdateRules)
        {
            try
            {
                StringBuilder sbRules = new StringBuilder();
                combineRuleContainsText = true;

                foreach (UpdateRules objUpdateRule in lstUpdateRules)
                {
                    sbRules.Append(objUpdateRule.InternalRule + PROPERTIES.CONDITION_RELATION_STRING);

                    if (!string.IsNullOrEmpty(objUpdateRule.InternalRule))
                    {
                        // The column name is the trimmed text between the first NAME_QUOTE_CHAR
                        // and the first RULE_VALUE_SEPERATOR; with the quote at index 3 and the
                        // separator at 12, Substring(4, 8) takes characters 4 to 11. With no quote
                        // the start index becomes 0. If the separator is missing or sits at or
                        // before the quote, the length is negative and Substring throws into the
                        // catch.
                        int startFlag = objUpdateRule.InternalRule.IndexOf(PROPERTIES.NAME_QUOTE_CHAR);
                        int endFlag = objUpdateRule.InternalRule.IndexOf(PROPERTIES.RULE_VALUE_SEPERATOR);
                        int length = objUpdateRule.InternalRule.Length;
                        string coulmn_name = objUpdateRule.InternalRule.Substring(startFlag + 1, endFlag - (startFlag + 1)).Trim();

                        if (coulmn_name.EndsWith(PROPERTIES.COLUMNNAME_DISPALY_SUFFIX, StringComparison.InvariantCultureIgnoreCase)
                            && (coulmn_name != PROPERTIES.FOLDER_NAME_TEXT
                            && coulmn_name != PROPERTIES.FOLDER_PATH_COLUMN
                            && coulmn_name != PROPERTIES.FILE_NAME_TEXT
                            && coulmn_name != PROPERTIES.FILES_UNIQUE_RESOURCE_INTERNAL_COULUMN))
                        {
                            combineRuleContainsText = false;
                        }
                    }

                    // Evaluated on every iteration, so a single rule is enough for UseDefault to
                    // force false. Within one call the value can stay or fall but never return to
                    // true.
                    combineRuleContainsText = (combineRuleContainsText && !(updationSettings.Metadata.FolderContentTypeOption == ContentTypeOptions.UseDefault));

                    // Assigned inside the loop, so after the last rule it holds every rule. After
                    // a failure it holds the rules joined before the failing one.
                    updateRuleQuery = sbRules.ToString().Trim();
                }
            }
            catch (Exception objExp)
            {
                Logger.GetLogger().WriteToLog(PROPERTIES.IN_RULE_INFO, SPListMResources.PREPARE_INTERNAL_UPDATE_RULE_EXCEPTION, objExp.Message);
            }
        }

        /// <summary>
        /// Delete-rule twin of InternalQueryForUpdateRule. It uses the same joining, the same
        /// column-name extraction and the same combineRuleContainsText test, but it writes the
        /// joined text to fileUnqUrl and logs failures with the delete-rule message.
        /// </summary>
        private void InternalQueryForFileFolderDelete(List<DeleteRules> lstDeleteRules)
        {
            try
            {
                StringBuilder sbRules = new StringBuilder();
                combineRuleContainsText = true;

                foreach (DeleteRules objDeleteRule in lstDeleteRules)
                {
                    sbRules.Append(objDeleteRule.InternalRule + PROPERTIES.CONDITION_RELATION_STRING);

                    if (!string.IsNullOrEmpty(objDeleteRule.InternalRule))
                    {
                        int startFlag = objDeleteRule.InternalRule.IndexOf(PROPERTIES.NAME_QUOTE_CHAR);
                        int endFlag = objDeleteRule.InternalRule.IndexOf(PROPERTIES.RULE_VALUE_SEPERATOR);
                        int length = objDeleteRule.InternalRule.Length;
                        string coulmn_name = objDeleteRule.InternalRule.Substring(startFlag + 1, endFlag - (startFlag + 1)).Trim();

                        if (coulmn_name.EndsWith(PROPERTIES.COLUMNNAME_DISPALY_SUFFIX, StringComparison.InvariantCultureIgnoreCase)
                            && (coulmn_name != PROPERTIES.FOLDER_NAME_TEXT
                            && coulmn_name != PROPERTIES.FOLDER_PATH_COLUMN
                            && coulmn_name != PROPERTIES.FILE_NAME_TEXT
                            && coulmn_name != PROPERTIES.FILES_UNIQUE_RESOURCE_INTERNAL_COULUMN))
                        {
                            combineRuleContainsText = false;
                        }
                    }

                    combineRuleContainsText = (combineRuleContainsText && !(updationSettings.Metadata.FolderContentTypeOption == ContentTypeOptions.UseDefault));

                    fileUnqUrl = sbRules.ToString().Trim();
                }
            }
            catch (Exception objExp)
            {
                Logger.GetLogger().WriteToLog(PROPERTIES.IN_RULE_INFO, SPListMResources.PREPARE_INTERNAL_DELETE_RULE_EXCEPTION, objExp.Message);
            }
        }

        /// <summary>
        /// Adds one column to udtFileOrFolderItem for each matched source CSV field, named with the
        /// field's internal name plus IMPORT_COLUMN_SUFFIX. It needs the table that GetRuleString
        /// builds and does nothing when that table is null. The file-name field is never added, and
        /// the Contains check skips names already present, so repeated calls do not throw
        /// DuplicateNameException.
        /// </summary>
        private void PrepareUdtTable()
        {
            try
            {
                if (udtFileOrFolderItem != null)
                {
                    foreach (SPListField csvColumn in UpdateDetailInfo.GetSourceCsvColumns())
                    {
                        if (csvColumn.IsMatched() && csvColumn.FieldInternalName() != PROPERTIES.FILE_NAME_FIELD
                            && !udtFileOrFolderItem.Columns.Contains(csvColumn.FieldInternalName() + PROPERTIES.IMPORT_COLUMN_SUFFIX))
                        {
                            // The column type follows the field type: DATETIME_VALUE gives
                            // DateTime, INTEGER_VALUE int, NUMBER_VALUE double, and anything else
                            // string. Because the columns are typed, the table rejects a stored
                            // value that cannot be converted to the column's type.
                            if (csvColumn.FieldType() == PROPERTIES.DATETIME_VALUE)
                            {
                                udtFileOrFolderItem.Columns.Add(new DataColumn((csvColumn.FieldInternalName() + PROPERTIES.IMPORT_COLUMN_SUFFIX), typeof(DateTime)));
                            }
                            else if (csvColumn.FieldType() == PROPERTIES.INTEGER_VALUE)
                            {
                                udtFileOrFolderItem.Columns.Add(new DataColumn((csvColumn.FieldInternalName() + PROPERTIES.IMPORT_COLUMN_SUFFIX), typeof(int)));
                            }
                            else if (csvColumn.FieldType() == PROPERTIES.NUMBER_VALUE)
                            {
                                udtFileOrFolderItem.Columns.Add(new DataColumn((csvColumn.FieldInternalName() + PROPERTIES.IMPORT_COLUMN_SUFFIX), typeof(double)));
                            }
                            else
                            {
                                udtFileOrFolderItem.Columns.Add(new DataColumn((csvColumn.FieldInternalName() + PROPERTIES.IMPORT_COLUMN_SUFFIX), typeof(string)));
                            }
                        }
                    }
                }
            }
            catch (Exception objExp)
            {
                Logger.GetLogger().WriteToLog(PROPERTIES.IN_FILTER_INFO, SPListMResources.PREPARE_UDT_TABLE_EXCEPTION, objExp.Message);
            }
        }

        /// <summary>
        /// Turns each update rule's sub-rule into expression text appended to that rule's
        /// InternalRule, then joins all rules into updateRuleQuery. updateRulesValid starts true
        /// and goes false, with a message added to verifyResult and the log, when a sub-rule names
        /// no source column or its type does not fit. Rules without a sub-rule are joined
        /// unchanged.
        /// </summary>
        private void UpdateRuleInternalFormatting()
        {
            SPListM.Updating.Model.MetadataSubRules objMetadataSubRule;
            bool subRuleFound = false;
            StringBuilder query = new StringBuilder();
            try
            {
                updateRulesValid = true;
                List<UpdateRules> currentUpdateRuleList = updationSettings.metadataRules;

                // A null metadataRules list throws on enumeration. The catch logs it and
                // updateRuleQuery keeps its previous value.
                foreach (UpdateRules filter in currentUpdateRuleList)
                {
                    if (filter.SubRules != null)
                    {
                        // The search stops at the first source column whose display name equals
                        // the sub-rule's. Every outcome for a matching column ends in break, so
                        // subRuleFound is still true after the loop only when such a column was
                        // found.
                        foreach (SPListField csvColumn in UpdateDetailInfo.GetSourceCsvColumns())
                        {
                            if (csvColumn.FieldDisplayName() == filter.SubRules.DisplayName)
                            {
                                subRuleFound = true;

                                // SharePointColumnCompareTo decides whether the column's field
                                // type suits the sub-rule's Type; a false result sends control to
                                // the invalid branch below.
                                if (this.SharePointColumnCompareTo(csvColumn.FieldType(), filter.SubRules.Type))
                                {
                                    objMetadataSubRule = filter.SubRules;
                                    // These renames change filter.SubRules itself. The display
                                    // name gains COLUMNNAME_DISPALY_SUFFIX and the internal name
                                    // gains IMPORT_COLUMN_SUFFIX, which matches the column names
                                    // PrepareUdtTable adds. The display-name comparison above
                                    // therefore expects sub-rules that have not yet been renamed.
                                    objMetadataSubRule.DisplayName = csvColumn.FieldDisplayName() + PROPERTIES.COLUMNNAME_DISPALY_SUFFIX;
                                    objMetadataSubRule.InternalName = csvColumn.FieldInternalName() + PROPERTIES.IMPORT_COLUMN_SUFFIX;

                                    if (objMetadataSubRule.Operator == PROPERTIES.EQUALS_OPERATOR || objMetadataSubRule.Operator == PROPERTIES.CONTAINS_OPERATOR)
                                    {
                                        // EQUALS and CONTAINS append the operator followed by the
                                        // value. This branch reads filter.SubRules, which is the
                                        // same object as objMetadataSubRule.
                                        filter.InternalRule += objMetadataSubRule.Relation + PROPERTIES.NAME_QUOTE_CHAR
                                        + filter.SubRules.InternalName + PROPERTIES.NAME_OPERATOR_SEPERATOR
                                        + filter.SubRules.Operator + PROPERTIES.CONDITION_RELATION_STRING
                                        + SPListMResources.InternalResourceString(filter.SubRules.Value);
                                        break;
                                    }
                                    else if (objMetadataSubRule.Operator == PROPERTIES.STARTSWITH_OPERATOR)
                                    {
                                        // STARTSWITH and ENDSWITH use NAME_LIKE_SEPERATOR in place
                                        // of an operator, with WILDCARD_CHAR after the value for
                                        // starts-with and before it for ends-with. The wildcard is
                                        // joined to the value before InternalResourceString
                                        // processes it.
                                        filter.InternalRule += objMetadataSubRule.Relation + PROPERTIES.NAME_QUOTE_CHAR
                                        + objMetadataSubRule.InternalName + PROPERTIES.NAME_LIKE_SEPERATOR
                                        + SPListMResources.InternalResourceString(objMetadataSubRule.Value + PROPERTIES.WILDCARD_CHAR);
                                        break;
                                    }
                                    else if (objMetadataSubRule.Operator == PROPERTIES.ENDSWITH_OPERATOR)
                                    {
                                        filter.InternalRule += objMetadataSubRule.Relation + PROPERTIES.NAME_QUOTE_CHAR
                                        + objMetadataSubRule.InternalName + PROPERTIES.NAME_LIKE_SEPERATOR
                                        + SPListMResources.InternalResourceString(PROPERTIES.WILDCARD_CHAR + objMetadataSubRule.Value);
                                        break;
                                    }
                                    else if (objMetadataSubRule.Operator == PROPERTIES.DOESNOTEQUAL_OPERATOR)
                                    {
                                        filter.InternalRule += objMetadataSubRule.Relation + PROPERTIES.NAME_QUOTE_CHAR
                                        + objMetadataSubRule.InternalName + PROPERTIES.NAME_LIKE_SEPERATOR
                                        + SPListMResources.InternalResourceString(PROPERTIES.WILDCARD_CHAR + objMetadataSubRule.Value + PROPERTIES.WILDCARD_CHAR);
                                        break;
                                    }
                                    else if (objMetadataSubRule.Operator == PROPERTIES.DOESNOTCONTAIN_OPERATOR)
                                    {
                                        // DOESNOTCONTAIN opens with
                                        // DOESNOTCONTAINS_ROUNDBRACES_OPERATOR and closes with
                                        // CLOSE_ROUNDBRACE. Between them are three tests on the
                                        // same column, joined by CONTAINS_OR_OPERATOR: a
                                        // like-match of the value between VALUE_PREFIX_STRING and
                                        // VALUE_SUFFIX_STRING, an equals-match of the value, and a
                                        // like-match of the value between wildcards.
                                        filter.InternalRule += objMetadataSubRule.Relation + PROPERTIES.DOESNOTCONTAINS_ROUNDBRACES_OPERATOR
                                        + objMetadataSubRule.InternalName + PROPERTIES.NAME_LIKE_SEPERATOR
                                        + SPListMResources.InternalResourceString(PROPERTIES.VALUE_PREFIX_STRING + objMetadataSubRule.Value + PROPERTIES.VALUE_SUFFIX_STRING)
                                        + PROPERTIES.CONTAINS_OR_OPERATOR + objMetadataSubRule.InternalName + PROPERTIES.NAME_EQUALS_SEPERATOR
                                        + SPListMResources.InternalResourceString(objMetadataSubRule.Value)
                                        + PROPERTIES.CONTAINS_OR_OPERATOR + objMetadataSubRule.InternalName + PROPERTIES.NAME_LIKE_SEPERATOR
                                        + SPListMResources.InternalResourceString(PROPERTIES.WILDCARD_CHAR + objMetadataSubRule.Value + PROPERTIES.WILDCARD_CHAR)
                                        + PROPERTIES.CLOSE_ROUNDBRACE;
                                        break;
                                    }
                                    else
                                    {
                                        // Any other operator first tries the value as a date,
                                        // whatever the sub-rule's Type. The invariant culture
                                        // fixes the accepted formats. AssumeUniversal reads a
                                        // value with no zone as UTC and AdjustToUniversal converts
                                        // one with an offset to UTC, so the text written with
                                        // DATE_TIME_FORMAT between QUOTE_CHAR and Z_QUOTE is in
                                        // UTC.
                                        DateTime objMetadataDateTimeValue = DateTime.MinValue;
                                        if (DateTime.TryParse(objMetadataSubRule.Value, CultureInfo.InvariantCulture, DateTimeStyles.AdjustToUniversal | DateTimeStyles.AssumeUniversal, out objMetadataDateTimeValue))
                                        {
                                            filter.InternalRule += objMetadataSubRule.Relation + PROPERTIES.NAME_QUOTE_CHAR
                                            + objMetadataSubRule.InternalName + PROPERTIES.NAME_OPERATOR_SEPERATOR
                                            + objMetadataSubRule.Operator + PROPERTIES.QUOTE_CHAR + objMetadataDateTimeValue.ToString(PROPERTIES.DATE_TIME_FORMAT)
                                            + SPListMResources.Z_QUOTE;
                                            break;
                                        }
                                        else if (objMetadataSubRule.Type == PROPERTIES.INTEGER_VALUE || objMetadataSubRule.Type == PROPERTIES.NUMBER_VALUE)
                                        {
                                            filter.InternalRule += objMetadataSubRule.Relation + PROPERTIES.NAME_QUOTE_CHAR
                                            + objMetadataSubRule.InternalName + PROPERTIES.NAME_OPERATOR_SEPERATOR
                                            + objMetadataSubRule.Operator + PROPERTIES.CONDITION_RELATION_STRING
                                            + objMetadataSubRule.Value;
                                            break;
                                        }
                                        else
                                        {
                                            filter.InternalRule += objMetadataSubRule.Relation + PROPERTIES.NAME_QUOTE_CHAR
                                            + objMetadataSubRule.InternalName + PROPERTIES.NAME_OPERATOR_SEPERATOR
                                            + objMetadataSubRule.Operator + PROPERTIES.CONDITION_RELATION_STRING
                                            + SPListMResources.InternalResourceString(objMetadataSubRule.Value);
                                            break;
                                        }
                                    }
                                }
                                else
                                {
                                    // A type mismatch marks the rules invalid and records the
                                    // display name in verifyResult and in the log. subRuleFound
                                    // stays true, so the not-found message below is not added as
                                    // well.
                                    updateRulesValid = false;
                                    verifyResult += PROPERTIES.FILTER_COMBINERULE_DATATYPE_SPACE
                                    + filter.SubRules.DisplayName + PROPERTIES.FILTER_COMBINERULE_DATATYPE_ERROR;

                                    Logger.GetLogger().WriteToLog(PROPERTIES.IN_FILTER_INFO, SPListMResources.UPDATE_RULE_INTERNAL_FORMAT_EXCEPTION, PROPERTIES.FILTER_COMBINERULE_DATATYPE_SPACE
                                        + filter.SubRules.DisplayName + PROPERTIES.FILTER_COMBINERULE_DATATYPE_ERROR);
                                    break;
                                }
                            }
                            // Reached only for columns whose display name differs from the
                            // sub-rule's, so the flag is cleared for each column passed over and
                            // stays true only after a break on a match.
                            subRuleFound = false;
                        }

                        // No source column matched: the rules are invalid and verifyResult gets
                        // the not-found message with this sub-rule's display name.
                        if (!subRuleFound)
                        {
                            updateRulesValid = false;
                            verifyResult += PROPERTIES.FILEFOLDER_UPDATE_SUBRULE_EXCEPTION_MESSAGE
                                + filter.SubRules.DisplayName + PROPERTIES.FILEFOLDER_UPDATE_SUBRULE_EXCEPTION_MESSAGE1;

                            Logger.GetLogger().WriteToLog(PROPERTIES.IN_FILTER_INFO, SPListMResources.UPDATE_RULE_INTERNAL_FORMAT_EXCEPTION, PROPERTIES.FILEFOLDER_UPDATE_SUBRULE_EXCEPTION_MESSAGE
                                + filter.SubRules.DisplayName + PROPERTIES.FILEFOLDER_UPDATE_SUBRULE_EXCEPTION_MESSAGE1);
                        }
                    }

                    // Each rule is joined, followed by CONDITION_RELATION_STRING, whether or not
                    // its sub-rule was formatted. updateRuleQuery is refreshed after every rule,
                    // so after the loop it holds all of them, trimmed.
                    query.Append(filter.InternalRule + PROPERTIES.CONDITION_RELATION_STRING);
                    updateRuleQuery = query.ToString().Trim();
                }
            }
            catch (Exception objExp)
            {
                // An exception ends the pass here. Rules already processed keep their appended
                // text, and updateRuleQuery holds the rules joined up to that point.
                Logger.GetLogger().WriteToLog(PROPERTIES.IN_FILTER_INFO, SPListMResources.UPDATE_RULE_INTERNAL_FORMAT_EXCEPTION, objExp.Message);
            }
        }
        #endregion
        #endregion
    }
}
