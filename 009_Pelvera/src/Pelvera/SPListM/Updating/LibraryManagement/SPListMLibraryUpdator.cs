/*
 * Validates one library file or folder against its metadata, applies the existing-file policy, and
 * then updates or deletes the file and records the outcome. UpdateFile drives the file path. It
 * resets _existingItemChecked, then runs isMetadataValidationSuccess, which loads item details,
 * calls ApplyMetadata and CheckRequiredFolderColumns, evaluates the metadata rule and may log the
 * item and stop. CheckExistingFile then applies the existing-file and checked-out options, and
 * finally the file is deleted, turned into a link file or has its properties written. Every step
 * reads and writes shared instance fields such as _errorCode, _statusDescription, _errorMessage,
 * _metadataWarnings, hasMetadata, document and the counters, so each step builds on what the
 * previous one left there.
 */
using System;
using System.Data;
using System.IO;
using System.Text;
using Pelvera.SPListM.Updating.Localization;
using Pelvera.SPListM.Updating.Model;
using Pelvera.SPListM.Updating.SPListMListManagement;

namespace Pelvera.SPListM.Updating.LibraryManagement
{
    public partial class SPListMLibraryUpdator : SPListMUpdator, ISPListMLibraryUpdator
    {
        /// <summary>
        /// Fills the shared created and modified time, author, editor, version label and normalized
        /// URL fields for an item. With createObject set, the values come from the item's parent
        /// folder, and only when that folder exists. Otherwise they come from the item itself, if
        /// it exists. If neither source exists, the defaults below remain: created time is now,
        /// modified time is DateTime.MinValue and the strings are empty.
        /// </summary>
        private void GetFileProperties(SPListMSPItem file, bool createObject)
        {
            // Defaults are set before the try so that a missing item or a failure still leaves
            // every field with a defined value. Fields assigned before an exception keep their new
            // values.
            _createdTime = DateTime.Now;
            _modifiedTime = DateTime.MinValue;
            _fileUrl = string.Empty;
            _folderUrl = string.Empty;
            _createdBy = string.Empty;
            _modifiedBy = string.Empty;
            _versionLabel = string.Empty;
            SPListMSPFolder tempFile = null;

            try
            {
                if (createObject == true)
                {
                    tempFile = file.GetParentFolder();

                    // The author comes from GetAuthor in this branch, while the item branch below
                    // reads GetCreatedBy.
                    if (tempFile.Exists() == true)
                    {
                        _createdTime = tempFile.GetCreatedTime();
                        _modifiedTime = tempFile.GetModifiedTime();
                        _createdBy = tempFile.GetAuthor();
                        _modifiedBy = tempFile.GetModifiedBy();
                        _versionLabel = tempFile.GetVersionLabel();
                        // Both branches pass the URLs through UrlHelper.Normalize, so _fileUrl and
                        // _folderUrl hold the same form whichever source filled them.
                        _fileUrl = UrlHelper.Normalize(tempFile.GetUrl());
                        _folderUrl = UrlHelper.Normalize(tempFile.GetParentUrl());
                    }
                }
                else if (file.Exists() == true)
                {
                    _createdTime = file.GetCreatedTime();
                    _modifiedTime = file.GetModifiedTime();
                    _createdBy = file.GetCreatedBy();
                    _modifiedBy = file.GetModifiedBy();
                    _versionLabel = file.GetVersionLabel();
                    _fileUrl = UrlHelper.Normalize(file.GetUrl());
                    _folderUrl = UrlHelper.Normalize(file.GetParentUrl());
                }
            }
            catch (Exception exc)
            {
                // A failure is logged with the exception message only and is not rethrown. The
                // caller sees the same defaults it would see for a missing item.
                Logger.GetInstance().WriteToLog(ResourceString.GetResourceString("2500000014"),
                    ResourceString.GetResourceString("9700000465"), exc.Message);
            }
        }

        /// <summary>
        /// Picks the single metadata row for the current item and returns it as a one-element
        /// array, or null when no row applies. With a batch table loaded, row 0 of that table is
        /// used only when the batch file also serves as the lookup file. Without a batch table, row
        /// 0 of _dataTable is used only for the action type keyed 2500000053. Every other
        /// combination returns null, which callers treat as having no metadata.
        /// </summary>
        private DataRow[] GetDocumentRows(string modifiableParentDocName)
        {
            DataRow[] documentRows = null;

            try
            {
                if (_batchDataTable != null)
                {
                    if (_settings.IsBatchFileUsedAsLookupFile == true)
                    {
                        // Rows[0] is read without a count check. On an empty batch table the
                        // indexer throws, and the catch below turns that into a logged message and
                        // a null result.
                        documentRows = new[] {_batchDataTable.Rows[0]};
                    }
                }
                else if (_spListMActionType == ResourceString.GetResourceString("2500000053"))
                {
                    // A missing or empty _dataTable yields null here without raising an exception.
                    if ((_dataTable != null) && (_dataTable.Rows.Count > 0))
                    {
                        documentRows = new[] {_dataTable.Rows[0]};
                    }
                }
            }
            catch (Exception exc)
            {
                // The parent document name is used only in this log entry and has no effect on
                // which row is chosen.
                Logger.GetInstance().WriteToLog(ResourceString.GetResourceString("2500000008"),
                    ResourceString.GetResourceString("9700000464"), exc.Message, modifiableParentDocName);
            }

            return documentRows;
        }

        /// <summary>
        /// Loads the file's metadata row into the shared value tables. Unless the action is Delete,
        /// it then prepares the content type, required-value warnings, check-in, permissions,
        /// approval status and version settings. It runs before CheckExistingFile, so on the
        /// UpdateFile path _existingItemChecked is still false here. Results are left in fields
        /// such as hasMetadata, document, _metadataWarnings, _approvalStatusError,
        /// _contentApprovalStatus and _contentApprovalStatusComment for the validation and update
        /// steps.
        /// </summary>
        private void ApplyMetadata(SPListMSPFile file, string modParentDocName)
        {
            DataRow[] documentRows = null;

            documentRows = GetDocumentRows(modParentDocName);

            // Existing properties are cleared only under three conditions together: the file
            // already exists, the existing-item policy has not yet been applied, and either the
            // existing-file option or the checked-out-user action is Overwrite.
            if ((file.Exists() == true) && (_existingItemChecked == false))
            {
                if ((_settings.FileOptions.Option == FileOptions.ExistingFileSettingsOptions.Overwrite) ||
                    (_settings.FileOptions.UserCheckedOutAction == FileOptions.CheckedOutUserOptions.Overwrite))
                {
                    file.ClearProperties();
                }
            }

            // Only the action type keyed 2500000017 copies the row into the value fields through
            // ReadDocumentValues. The branch below keeps the row in document without reading it.
            if (_spListMActionType == ResourceString.GetResourceString("2500000017"))
            {
                if ((documentRows != null) && (documentRows.Length > 0))
                {
                    // This method sets hasMetadata and document but never resets them. When no row
                    // is found, both keep whatever values they held on entry.
                    hasMetadata = true;
                    document = documentRows[0];
                    ReadDocumentValues(document);
                }

                // Both action branches pass the same shared tables and the trailing false. They
                // differ only in whether ReadDocumentValues ran first.
                PrepareSharePointValues(_docName, _sharePointDataTypeTable, _fileSize,
                    _modifiableSharePointDataTypeTable, _modifiableSharePointValues,
                    _sharePointLookupValues, _sharePointLookupColumns, _sharePointLookupShowDataColumns,
                    _sharePointMultiLookupColumns, _sharePointMultiLookupShowDataColumns, _sharePointValues, false);
                // The prepared values are pushed onto the file here, before any content type,
                // check-in or permission preparation.
                ApplyFileValues(file);
            }
            else if ((_spListMActionType == ResourceString.GetResourceString("2500000053")) ||
                     (_spListMActionType == ResourceString.GetResourceString("2500000065")))
            {
                // For the action types keyed 2500000053 and 2500000065, the row is kept in
                // document for the required-value check and approval parsing below. It is not read
                // into the value fields.
                if ((documentRows != null) && (documentRows.Length > 0))
                {
                    hasMetadata = true;
                    document = documentRows[0];
                }

                PrepareSharePointValues(_docName, _sharePointDataTypeTable, _fileSize,
                    _modifiableSharePointDataTypeTable, _modifiableSharePointValues,
                    _sharePointLookupValues, _sharePointLookupColumns, _sharePointLookupShowDataColumns,
                    _sharePointMultiLookupColumns, _sharePointMultiLookupShowDataColumns, _sharePointValues, false);
                ApplyFileValues(file);
            }

            // A Delete action skips all preparation below. The approval, warning and version
            // fields then keep the values they had before this call.
            if (_itemActionOption != ItemActionOptions.Delete)
            {
                PrepareContentType(file);

                if ((hasMetadata) && (document != null))
                {
                    // The required-value check needs both the flag and a row. The warning flag is
                    // combined with OR, so once it is true it stays true for the rest of this
                    // item.
                    _metadataWarnings = GetMissingRequiredValues(file, document, out missingMetaFileColumns);
                    _hasMetadataWarnings = _hasMetadataWarnings || (_metadataWarnings != string.Empty);
                }

                PrepareCheckInSettings(file);
                PreparePermissions(file);

                // The error is cleared and then replaced by ValidateApprovalStatus(true). An empty
                // result is the only case in which the option switches below run.
                _approvalStatusError = string.Empty;
                _approvalStatusError = ValidateApprovalStatus(true);

                if (_approvalStatusError == string.Empty)
                {
                    switch (_settings.Metadata.FileContentApprovalStatus)
                    {
                        // With no approval option, the status defaults to Pending with an empty
                        // comment.
                        case ContentApprovalStatusOptions.None:
                            _approvalStatusError = string.Empty;
                            _contentApprovalStatus = SPContentApprovalStatusType.Pending;
                            _contentApprovalStatusComment = string.Empty;
                            break;
                        // The status text comes from the row's column named by
                        // FileContentApprovalStatusColumnName, and ParseApprovalStatus's return
                        // becomes the approval error. _contentApprovalStatus is not assigned in
                        // this branch. Without a row, nothing here changes.
                        case ContentApprovalStatusOptions.MetadataFileColumn:
                            if ((documentRows != null) && (documentRows.Length > 0))
                            {
                                _approvalStatusError = ParseApprovalStatus(
                                    documentRows[0][_settings.Metadata.FileContentApprovalStatusColumnName].ToString(),
                                    false);
                                _contentApprovalStatusComment = string.Empty;
                            }

                            break;
                        // Any other option is cast straight to SPContentApprovalStatusType. The
                        // two enums must therefore keep matching underlying values for the status
                        // to come out right.
                        default:
                            _approvalStatusError = string.Empty;
                            _contentApprovalStatus =
                                (SPContentApprovalStatusType) _settings.Metadata.FileContentApprovalStatus;
                            _contentApprovalStatusComment = string.Empty;
                            break;
                    }

                    // A comment is chosen only when an approval status is being set. With None,
                    // the empty comment from the switch above stands.
                    if (_settings.Metadata.FileContentApprovalStatus != ContentApprovalStatusOptions.None)
                    {
                        switch (_settings.Metadata.FileApproverCommentsOption)
                        {
                            case ApproverCommentOptions.None:
                                _contentApprovalStatusComment = string.Empty;
                                break;
                            // The comment is read from the row column whose name is the
                            // FileContentApprovalStatusComment setting. With no row, the comment
                            // keeps whatever the status switch left.
                            case ApproverCommentOptions.MetadataFileColumn:
                                if ((documentRows == null) || (documentRows.Length == 0))
                                {
                                    break;
                                }

                                _contentApprovalStatusComment = documentRows[0][_settings.Metadata.FileContentApprovalStatusComment]
                                    .ToString();
                                break;
                            // For the remaining options, that same setting is used as the literal
                            // comment text rather than as a column name.
                            default:
                                _contentApprovalStatusComment = _settings.Metadata.FileContentApprovalStatusComment;
                                break;
                        }
                    }
                }

                // Version settings are prepared only in this file overload. The folder overload
                // has no matching step.
                PrepareFileVersionSettings(file);
            }

            documentRows = null;
        }

        /// <summary>
        /// Folder counterpart of the file overload. It uses the same row selection, value
        /// preparation and approval handling, but calls ApplyFolderValues and folder variants of
        /// the content-type and required-value steps, and prepares no version settings.
        /// </summary>
        private void ApplyMetadata(SPListMSPFolder folder, string modParentDocName)
        {
            DataRow[] documentRows = null;

            documentRows = GetDocumentRows(modParentDocName);

            // An existing folder is cleared whenever the existing-item policy has not yet been
            // applied. The Overwrite conditions that the file overload checks are not required
            // here.
            if ((folder.Exists() == true) && (_existingItemChecked == false))
            {
                folder.ClearProperties();
            }

            // As in the file overload, only the action type keyed 2500000017 reads the row into
            // the value fields.
            if (_spListMActionType == ResourceString.GetResourceString("2500000017"))
            {
                if ((documentRows != null) && (documentRows.Length > 0))
                {
                    hasMetadata = true;
                    document = documentRows[0];
                    ReadDocumentValues(document);
                }

                PrepareSharePointValues(_docName, _sharePointDataTypeTable, _fileSize,
                    _modifiableSharePointDataTypeTable, _modifiableSharePointValues,
                    _sharePointLookupValues, _sharePointLookupColumns, _sharePointLookupShowDataColumns,
                    _sharePointMultiLookupColumns, _sharePointMultiLookupShowDataColumns, _sharePointValues, false);
                ApplyFolderValues(folder);
            }
            else if ((_spListMActionType == ResourceString.GetResourceString("2500000053")) ||
                     (_spListMActionType == ResourceString.GetResourceString("2500000065")))
            {
                if ((documentRows != null) && (documentRows.Length > 0))
                {
                    hasMetadata = true;
                    document = documentRows[0];
                }

                PrepareSharePointValues(_docName, _sharePointDataTypeTable, _fileSize,
                    _modifiableSharePointDataTypeTable, _modifiableSharePointValues,
                    _sharePointLookupValues, _sharePointLookupColumns, _sharePointLookupShowDataColumns,
                    _sharePointMultiLookupColumns, _sharePointMultiLookupShowDataColumns, _sharePointValues, false);
                ApplyFolderValues(folder);
            }

            if (_itemActionOption != ItemActionOptions.Delete)
            {
                // The extra false is passed to PrepareContentType here and to
                // GetMissingRequiredValues below. The file overload calls both without it.
                PrepareContentType(folder, false);

                if ((hasMetadata) && (document != null))
                {
                    _metadataWarnings = GetMissingRequiredValues(folder, document, out missingMetaFileColumns, false);
                    _hasMetadataWarnings = _hasMetadataWarnings || (_metadataWarnings != string.Empty);
                }

                PrepareCheckInSettings(folder);
                PreparePermissions(folder);

                _approvalStatusError = string.Empty;
                _approvalStatusError = ValidateApprovalStatus(true);

                if (_approvalStatusError == string.Empty)
                {
                    // Folder approval status and comments come from the same
                    // FileContentApprovalStatus and FileApproverCommentsOption settings that the
                    // file overload uses.
                    switch (_settings.Metadata.FileContentApprovalStatus)
                    {
                        case ContentApprovalStatusOptions.None:
                            _approvalStatusError = string.Empty;
                            _contentApprovalStatus = SPContentApprovalStatusType.Pending;
                            _contentApprovalStatusComment = string.Empty;
                            break;
                        case ContentApprovalStatusOptions.MetadataFileColumn:
                            if ((documentRows != null) && (documentRows.Length > 0))
                            {
                                _approvalStatusError = ParseApprovalStatus(
                                    documentRows[0][_settings.Metadata.FileContentApprovalStatusColumnName].ToString(),
                                    false);
                                _contentApprovalStatusComment = string.Empty;
                            }

                            break;
                        default:
                            _approvalStatusError = string.Empty;
                            _contentApprovalStatus =
                                (SPContentApprovalStatusType) _settings.Metadata.FileContentApprovalStatus;
                            _contentApprovalStatusComment = string.Empty;
                            break;
                    }

                    if (_settings.Metadata.FileContentApprovalStatus != ContentApprovalStatusOptions.None)
                    {
                        switch (_settings.Metadata.FileApproverCommentsOption)
                        {
                            case ApproverCommentOptions.None:
                                _contentApprovalStatusComment = string.Empty;
                                break;
                            case ApproverCommentOptions.MetadataFileColumn:
                                if ((documentRows == null) || (documentRows.Length == 0))
                                {
                                    break;
                                }

                                _contentApprovalStatusComment = documentRows[0][_settings.Metadata.FileContentApprovalStatusComment]
                                    .ToString();
                                break;
                            default:
                                _contentApprovalStatusComment = _settings.Metadata.FileContentApprovalStatusComment;
                                break;
                        }
                    }
                }
            }

            documentRows = null;
        }

        /// <summary>
        /// Adds a warning for each required field of the target list that meets four conditions: it
        /// belongs to the current content type, has an empty default, is not mapped from a source
        /// column, and has no value on the given folder. Each such field sets
        /// missingMetaFileColumns, which later blocks the update. The file path passes the file's
        /// parent folder here, so the folder's values are the ones checked. Nothing is checked when
        /// _contentType is null.
        /// </summary>
        private void CheckRequiredFolderColumns(SPListMSPFolder folder)
        {
            // Non-empty warning text gets a separator with a space so that new entries are not
            // glued to earlier ones. Text that already ends in a separator is left as it is.
            if ((_metadataWarnings != String.Empty) && (!_metadataWarnings.EndsWith(Messages.Separator())))
            {
                _metadataWarnings += Messages.SeparatorWithSpace();
            }

            if (_contentType != null)
            {
                try
                {
                    // GetFields is enumerated once. A null field in the collection is skipped by
                    // the first condition below.
                    foreach (SPListMField spFileColumn in _targetList.GetFields())
                    {
                        // The null check on the field comes before any call on it, and the folder
                        // null check comes just before IsColumnValueMissing, so neither call is
                        // made on null.
                        if ((spFileColumn != null) && (spFileColumn.IsRequired()) && (_contentType.FieldNames.Contains(spFileColumn.GetInternalName())) &&
                            (spFileColumn.GetDefaultValue() == string.Empty) && (!_columnMapping.MappedFields.ContainsValue(spFileColumn)) &&
                            (folder != null) && IsColumnValueMissing(folder, spFileColumn.GetInternalName()))
                        {
                            missingMetaFileColumns = true;

                            // Inside the loop, entries are joined with a plain separator whenever
                            // the text is non-empty and does not already end in one.
                            if ((_metadataWarnings != String.Empty) && (!_metadataWarnings.EndsWith(Messages.Separator())))
                            {
                                _metadataWarnings += Messages.Separator();
                            }

                            // Each entry names the field by its title rather than its internal
                            // name, between two resource strings.
                            _metadataWarnings +=
                                $"{ResourceString.GetResourceString("2500001259")}{spFileColumn.GetTitle()}{ResourceString.GetResourceString("2500000501")}";
                            // Setting the flag on each hit means one missing column is enough to
                            // make StopOnMetadataWarnings true when continuing with warnings is
                            // off.
                            _hasMetadataWarnings = _hasMetadataWarnings || (_metadataWarnings != string.Empty);
                        }
                    }
                }
                catch (Exception exc)
                {
                    // An exception stops the scan of the remaining fields. Warnings and flags set
                    // before it are kept.
                    Logger.GetInstance().WriteToLog(ResourceString.GetResourceString("2500000008"),
                        ResourceString.GetResourceString("9700000436"), Messages.RequiredColumnCheck(), exc.Message);
                }
            }
        }

        /// <summary>
        /// Treats a property as missing when it is absent, null, or turns into an empty string. Any
        /// exception while reading also counts as missing, so a folder whose properties cannot be
        /// read makes every candidate column count as missing.
        /// </summary>
        private bool IsColumnValueMissing(SPListMSPFolder folder, string columnInternalName)
        {
            bool _ret = true;

            try
            {
                // GetProperties is called twice. The second read happens only when the first found
                // a non-null value, because || stops early.
                _ret = (folder.GetProperties()[columnInternalName] == null) ||
                       string.IsNullOrEmpty(folder.GetProperties()[columnInternalName].ToString());
            }
            catch (Exception exc)
            {
                _ret = true;

                Logger.GetInstance().WriteToLog(ResourceString.GetResourceString("2500000016"),
                    ResourceString.GetResourceString("9700000437"), exc.Message);
            }

            return _ret;
        }

        /// <summary>
        /// Gathers the file's details, applies metadata and required-column checks, and decides
        /// whether the file may go on. It returns false, after writing the log entry and updating
        /// progress, when the rule fails, required values or files are missing, or warnings must
        /// stop the run. It also returns false for the action type keyed 2500000053 when a
        /// non-delete action has an empty metadata table. A true result leaves _errorCode and
        /// _statusDescription for CheckExistingFile and the update to overwrite or extend.
        /// </summary>
        private bool isMetadataValidationSuccess(SPListMSPFile file, string modParentDocName, double docCounter)
        {
            _executionTime = DateTime.Now;
            GetMetadataFileProperties();
            _itemName = file.GetName();
            LoadItemDetails(file);
            LoadFileDetails(file);
            // _isFileExists is taken before ApplyMetadata runs. The current version is read only
            // for a file that exists.
            _isFileExists = file.Exists();

            if (_isFileExists == true)
            {
                _currentVersion = file.GetCurrentVersion().ToString();
            }

            // ResetValidationState must stay after the details are loaded and before
            // ApplyMetadata, because the checks that follow set the flags it starts each item
            // from.
            ResetValidationState();
            ApplyMetadata(file, modParentDocName);
            // Required columns are checked on the file's parent folder, not on the file.
            CheckRequiredFolderColumns(file.GetParentFolder());

            // The result starts as ErrorOccurred and errorMsg starts empty. Example: with content
            // type columns present but isModifiable false, no rule runs, the result stays
            // ErrorOccurred, and the status below gets code -704 with dataLoadErrMsg.
            MetadataRuleValidationResult metadataRuleResult = MetadataRuleValidationResult.ErrorOccurred;
            string errorMsg = "";

            // A rule is evaluated only when there are content type columns or the retention policy
            // changed. In two cases isRuleValidationSuccess is not assigned and keeps its earlier
            // value: a Satisfied result with neither import flag set, and a NotSatisfied result
            // whose relevant flag is set.
            if ((haveContentTypeColumns) || (hasRetentionPolicyChanged))
            {
                if (isModifiable == true)
                {
                    // errorMsg holds the rule's message and is copied to _errorMessage only when
                    // the result is ErrorOccurred.
                    metadataRuleResult = ValidateMetadataRule(out errorMsg);

                    if (metadataRuleResult == MetadataRuleValidationResult.Satisfied)
                    {
                        // A satisfied rule passes when either the update or the delete setting
                        // imports on satisfaction, whatever the current action is.
                        if ((_settings.UpdateRuleSettings.ImportIfRuleSatisfied == true) ||
                            (_settings.DeleteRuleSettings.ImportIfRuleSatisfied == true))
                        {
                            isRuleValidationSuccess = true;
                        }
                    }
                    else if (metadataRuleResult == MetadataRuleValidationResult.NotSatisfied)
                    {
                        // For the action type keyed 2500000053, an unsatisfied rule passes when
                        // the setting for the current action, delete or update, does not import on
                        // satisfaction. Other action types consult only the update setting.
                        if (_spListMActionType == ResourceString.GetResourceString("2500000053"))
                        {
                            if (_itemActionOption == ItemActionOptions.Delete)
                            {
                                if (_settings.DeleteRuleSettings.ImportIfRuleSatisfied == false)
                                {
                                    isRuleValidationSuccess = true;
                                }
                            }
                            else
                            {
                                if (_settings.UpdateRuleSettings.ImportIfRuleSatisfied == false)
                                {
                                    isRuleValidationSuccess = true;
                                }
                            }
                        }
                        else
                        {
                            if (_settings.UpdateRuleSettings.ImportIfRuleSatisfied == false)
                            {
                                isRuleValidationSuccess = true;
                            }
                        }
                    }
                    else if (metadataRuleResult == MetadataRuleValidationResult.ErrorOccurred)
                    {
                        isRuleValidationSuccess = false;
                    }
                }
                else
                {
                    // An item that is not modifiable fails without a rule being run, and the
                    // result stays ErrorOccurred.
                    isRuleValidationSuccess = false;
                }
            }
            else
            {
                // With no content type columns and no retention change there is nothing to check,
                // so the item passes outright.
                isRuleValidationSuccess = true;
            }

            if (isRuleValidationSuccess == false)
            {
                // ErrorOccurred sets code -704. Any other result reaching here sets code 20 and
                // increments updatedToDocNameNotExists.
                if (metadataRuleResult == MetadataRuleValidationResult.ErrorOccurred)
                {
                    _errorCode = -704;
                    _statusDescription = ResourceString.GetResourceString("9700000107");
                    if (isModifiable == true)
                    {
                        _errorMessage = errorMsg;
                    }
                    else
                    {
                        _errorMessage = dataLoadErrMsg;
                    }
                }
                else
                {
                    _errorCode = 20;
                    _statusDescription = ResourceString.GetResourceString("9700000108");
                    updatedToDocNameNotExists++;
                }
            }

            // A header is put before the warnings only for batch runs without a metadata row. It
            // is the skipped header when any blocking condition holds and the processed header
            // otherwise.
            if ((_hasMetadataWarnings) && (!hasMetadata) && (_batchDataTable != null))
            {
                if ((isRuleValidationSuccess == false) || (missingMetaFileColumns) || (hasFileColumnMissingFile))
                {
                    _metadataWarnings = AppendMessage(Messages.SkippedWarningsHeader(), _metadataWarnings);
                }
                else
                {
                    _metadataWarnings = AppendMessage(Messages.ProcessedWarningsHeader(), _metadataWarnings);
                }
            }

            // If no status is set yet, code -10 and the status keyed 2500001240 are set first.
            // Otherwise a separator joins the existing status. In both cases a reason follows,
            // chosen by action type.
            if (hasFileColumnMissingFile == true)
            {
                if (_statusDescription == string.Empty)
                {
                    _errorCode = -10;
                    _statusDescription = ResourceString.GetResourceString("2500001240");
                }
                else
                {
                    _statusDescription += Messages.SeparatorWithSpace();
                }

                if ((_spListMActionType == ResourceString.GetResourceString("2500000053")) ||
                    (_spListMActionType == ResourceString.GetResourceString("2500000017")))
                {
                    _statusDescription += ResourceString.GetResourceString("2500001256");
                }
                else
                {
                    _statusDescription += ResourceString.GetResourceString("2500001257");
                }
            }

            // Same pattern as above for missing required columns. When both conditions hold, both
            // reasons are appended, and the code set by the first one is kept.
            if (missingMetaFileColumns == true)
            {
                if (_statusDescription == string.Empty)
                {
                    _errorCode = -10;
                    _statusDescription = ResourceString.GetResourceString("2500001240");
                }
                else
                {
                    _statusDescription += Messages.SeparatorWithSpace();
                }

                if ((_spListMActionType == ResourceString.GetResourceString("2500000053")) ||
                    (_spListMActionType == ResourceString.GetResourceString("2500000017")))
                {
                    _statusDescription += ResourceString.GetResourceString("2500001260");
                }
                else
                {
                    _statusDescription += ResourceString.GetResourceString("2500001261");
                }
            }

            // Stopping on warnings sets a status only when none exists yet, but it still forces
            // the false return below.
            if ((StopOnMetadataWarnings) && (_statusDescription == string.Empty))
            {
                _errorCode = -10;
                _statusDescription = Messages.NotUpdatedStatus();
                _statusDescription += Messages.FileWarningsReason();
            }

            // Every blocking path ends here. Warning, version and approval notes are added to
            // _errorMessage, the counter advances by docCounter, and the item is logged before
            // false is returned, so UpdateFile never reaches its own logging for this item.
            if ((isRuleValidationSuccess == false) || (hasFileColumnMissingFile == true) ||
                (missingMetaFileColumns == true) || (StopOnMetadataWarnings))
            {
                if (_hasMetadataWarnings)
                {
                    // The warning column is added at most once, tracked by _warningColumnAdded,
                    // and only when a metadata row exists to receive the warning.
                    if ((!_warningColumnAdded) && (hasMetadata))
                    {
                        _warningColumnAdded = true;
                        AddWarningColumn();
                    }

                    // The warning is written against document, the metadata row ApplyMetadata left
                    // in place.
                    WriteWarning(document, _metadataWarnings);
                    _errorMessage = AppendMessage(_errorMessage, string.Concat(Messages.WarningsLabel(), _metadataWarnings));
                }

                if (missingMetaVersioning == true)
                {
                    // The version warning is preceded by a separator with a space unless the
                    // message is empty or already ends in a separator.
                    if ((_errorMessage != string.Empty) && (!_errorMessage.EndsWith(Messages.Separator())))
                    {
                        _errorMessage += Messages.SeparatorWithSpace();
                    }

                    _errorMessage = string.Concat(_errorMessage, Messages.VersionWarningLabel(), _versionWarning);
                }

                if (_approvalStatusError != string.Empty)
                {
                    _errorMessage = AppendMessage(_errorMessage,
                        string.Concat(Messages.ApprovalStatusLabel(), _approvalStatusError));
                }

                // docCounter is added to _counter on this path but not on the no-row return below,
                // which only logs and updates progress.
                _counter += docCounter;
                WriteLogEntry();
                UpdateProgress();

                return false;
            }

            // This check runs only after validation passed. For the action type keyed 2500000053,
            // a non-delete action whose _dataTable exists but has no rows is logged as not updated
            // with code 20.
            if ((_spListMActionType == ResourceString.GetResourceString("2500000053")) &&
                (_itemActionOption != ItemActionOptions.Delete) &&
                (_itemActionOption != ItemActionOptions.DeleteAttachments) &&
                (_dataTable != null) && (_dataTable.Rows.Count <= 0))
            {
                _errorCode = 20;
                _statusDescription = Messages.NotUpdatedStatus();
                _statusDescription += Messages.NoMetadataRowReason();
                WriteLogEntry();
                UpdateProgress();

                return false;
            }

            return true;
        }

        /// <summary>
        /// Folder counterpart of the file validation. The rule evaluation, status building and
        /// early returns are the same, but folder details are loaded, the folder itself is checked
        /// for required columns, and a folder-specific reason is used when warnings stop the run.
        /// </summary>
        private bool isMetadataValidationSuccess(SPListMSPFolder folder, string modParentDocName, double docCounter)
        {
            _executionTime = DateTime.Now;
            GetMetadataFileProperties();
            _itemName = folder.GetName();
            LoadItemDetails(folder);
            LoadFolderDetails(folder);
            _isFileExists = folder.Exists();

            if (_isFileExists == true)
            {
                _currentVersion = folder.GetCurrentVersion().ToString();
            }

            ResetValidationState();
            ApplyMetadata(folder, modParentDocName);
            // The folder itself is checked for required values, whereas the file overload checks
            // the file's parent folder.
            CheckRequiredFolderColumns(folder);

            MetadataRuleValidationResult metadataRuleResult = MetadataRuleValidationResult.ErrorOccurred;
            string errorMsg = "";

            if ((haveContentTypeColumns) || (hasRetentionPolicyChanged))
            {
                if (isModifiable == true)
                {
                    metadataRuleResult = ValidateMetadataRule(out errorMsg);

                    if (metadataRuleResult == MetadataRuleValidationResult.Satisfied)
                    {
                        if ((_settings.UpdateRuleSettings.ImportIfRuleSatisfied == true) ||
                            (_settings.DeleteRuleSettings.ImportIfRuleSatisfied == true))
                        {
                            isRuleValidationSuccess = true;
                        }
                    }
                    else if (metadataRuleResult == MetadataRuleValidationResult.NotSatisfied)
                    {
                        if (_spListMActionType == ResourceString.GetResourceString("2500000053"))
                        {
                            if (_itemActionOption == ItemActionOptions.Delete)
                            {
                                if (_settings.DeleteRuleSettings.ImportIfRuleSatisfied == false)
                                {
                                    isRuleValidationSuccess = true;
                                }
                            }
                            else
                            {
                                if (_settings.UpdateRuleSettings.ImportIfRuleSatisfied == false)
                                {
                                    isRuleValidationSuccess = true;
                                }
                            }
                        }
                        else
                        {
                            if (_settings.UpdateRuleSettings.ImportIfRuleSatisfied == false)
                            {
                                isRuleValidationSuccess = true;
                            }
                        }
                    }
                    else if (metadataRuleResult == MetadataRuleValidationResult.ErrorOccurred)
                    {
                        isRuleValidationSuccess = false;
                    }
                }
                else
                {
                    isRuleValidationSuccess = false;
                }
            }
            else
            {
                isRuleValidationSuccess = true;
            }

            if (isRuleValidationSuccess == false)
            {
                if (metadataRuleResult == MetadataRuleValidationResult.ErrorOccurred)
                {
                    _errorCode = -704;
                    _statusDescription = ResourceString.GetResourceString("9700000107");
                    if (isModifiable == true)
                    {
                        _errorMessage = errorMsg;
                    }
                    else
                    {
                        _errorMessage = dataLoadErrMsg;
                    }
                }
                else
                {
                    _errorCode = 20;
                    _statusDescription = ResourceString.GetResourceString("9700000108");
                    updatedToDocNameNotExists++;
                }
            }

            if ((_hasMetadataWarnings) && (!hasMetadata) && (_batchDataTable != null))
            {
                if ((isRuleValidationSuccess == false) || (missingMetaFileColumns) || (hasFileColumnMissingFile))
                {
                    _metadataWarnings = AppendMessage(Messages.SkippedWarningsHeader(), _metadataWarnings);
                }
                else
                {
                    _metadataWarnings = AppendMessage(Messages.ProcessedWarningsHeader(), _metadataWarnings);
                }
            }

            if (hasFileColumnMissingFile == true)
            {
                if (_statusDescription == string.Empty)
                {
                    _errorCode = -10;
                    _statusDescription = ResourceString.GetResourceString("2500001240");
                }
                else
                {
                    _statusDescription += Messages.SeparatorWithSpace();
                }

                if ((_spListMActionType == ResourceString.GetResourceString("2500000053")) ||
                    (_spListMActionType == ResourceString.GetResourceString("2500000017")))
                {
                    _statusDescription += ResourceString.GetResourceString("2500001256");
                }
                else
                {
                    _statusDescription += ResourceString.GetResourceString("2500001257");
                }
            }

            if (missingMetaFileColumns == true)
            {
                if (_statusDescription == string.Empty)
                {
                    _errorCode = -10;
                    _statusDescription = ResourceString.GetResourceString("2500001240");
                }
                else
                {
                    _statusDescription += Messages.SeparatorWithSpace();
                }

                if ((_spListMActionType == ResourceString.GetResourceString("2500000053")) ||
                    (_spListMActionType == ResourceString.GetResourceString("2500000017")))
                {
                    _statusDescription += ResourceString.GetResourceString("2500001260");
                }
                else
                {
                    _statusDescription += ResourceString.GetResourceString("2500001261");
                }
            }

            if ((StopOnMetadataWarnings) && (_statusDescription == string.Empty))
            {
                _errorCode = -10;
                _statusDescription = Messages.NotUpdatedStatus();
                // The folder path ends with the folder-specific reason. The codes and status text
                // otherwise match the file overload.
                _statusDescription += Messages.FolderWarningsReason();
            }

            if ((isRuleValidationSuccess == false) || (hasFileColumnMissingFile == true) ||
                (missingMetaFileColumns == true) || (StopOnMetadataWarnings))
            {
                if (_hasMetadataWarnings)
                {
                    if ((!_warningColumnAdded) && (hasMetadata))
                    {
                        _warningColumnAdded = true;
                        AddWarningColumn();
                    }

                    WriteWarning(document, _metadataWarnings);
                    _errorMessage = AppendMessage(_errorMessage, string.Concat(Messages.WarningsLabel(), _metadataWarnings));
                }

                if (missingMetaVersioning == true)
                {
                    if ((_errorMessage != string.Empty) && (!_errorMessage.EndsWith(Messages.Separator())))
                    {
                        _errorMessage += Messages.SeparatorWithSpace();
                    }

                    _errorMessage = string.Concat(_errorMessage, Messages.VersionWarningLabel(), _versionWarning);
                }

                if (_approvalStatusError != string.Empty)
                {
                    _errorMessage = AppendMessage(_errorMessage,
                        string.Concat(Messages.ApprovalStatusLabel(), _approvalStatusError));
                }

                _counter += docCounter;
                WriteLogEntry();
                UpdateProgress();

                return false;
            }

            if ((_spListMActionType == ResourceString.GetResourceString("2500000053")) &&
                (_itemActionOption != ItemActionOptions.Delete) &&
                (_itemActionOption != ItemActionOptions.DeleteAttachments) &&
                (_dataTable != null) && (_dataTable.Rows.Count <= 0))
            {
                _errorCode = 20;
                _statusDescription = Messages.NotUpdatedStatus();
                _statusDescription += Messages.NoMetadataRowReason();
                WriteLogEntry();
                UpdateProgress();

                return false;
            }

            return true;
        }

        /// <summary>
        /// True only when the settings do not allow continuing with warnings and at least one
        /// warning was recorded. Callers read it after all checks, so it reflects the final warning
        /// state for the item.
        /// </summary>
        private bool StopOnMetadataWarnings
        {
            get
            {
                return (!_settings.Metadata.DoesContinueWithWarnings) && (_hasMetadataWarnings);
            }
        }

        /// <summary>
        /// Applies the existing-file policy once per item and returns whether the update should go
        /// on. A missing file returns true with code 1. While _existingItemChecked is false, the
        /// configured option decides what happens: DontOverwrite skips the file, Overwrite deletes
        /// it first, and CreateNewVersion handles a checked-out file by the checked-out-user
        /// action. When the policy was already applied, a checked-out file is checked in. Each
        /// false return logs the item and updates progress first.
        /// </summary>
        private bool CheckExistingFile(SPListMSPFile file, double docCounter)
        {
            // A missing file marks the policy as applied and returns true with code 1 and the
            // not-found status. What happens to it next is left to the caller.
            if (file.Exists() == false)
            {
                _existingItemChecked = true;
                _errorCode = 1;
                _statusDescription = Messages.FileNotFound();
                return true;
            }

            if (_existingItemChecked == false)
            {
                // The flag is set before the switch, so the policy counts as applied even when a
                // branch returns early.
                _existingItemChecked = true;

                switch (_settings.FileOptions.Option)
                {
                    case FileOptions.ExistingFileSettingsOptions.DontOverwrite:
                        if (file.Exists() == false)
                        {
                            return true;
                        }

                        // DontOverwrite leaves the file as it is: the item is logged as not
                        // updated, the counter and progress advance, and false is returned.
                        _errorCode = 2;
                        // Code 2 with the not-updated status counts toward
                        // updatedToDocNameNotExists, the same counter used for rule failures.
                        _statusDescription = Messages.NotUpdatedStatus();
                        updatedToDocNameNotExists++;
                        WriteLogEntry();
                        _counter += docCounter;
                        UpdateProgress();
                        return false;

                    case FileOptions.ExistingFileSettingsOptions.Overwrite:
                        string checkedOutMessage = "";

                        // The checked-out note is built only when the file is checked out to
                        // another user and has versions. It already includes the error text
                        // current at this point, and is used only if the delete then fails.
                        if ((file.IsCheckedOut()) && (file.GetVersions().Count > 0) &&
                            (!IsCheckedOutToCurrentUser(file)))
                        {
                            checkedOutMessage = string.Concat(_errorMessage,
                                string.Format(Messages.CheckedOutByFormat(), file.GetCheckedOutBy()));
                        }

                        // Overwrite is done by deleting the existing file. If the delete fails,
                        // the item is logged with code -3 and skipped.
                        if (DeleteItem(file) == false)
                        {
                            _errorCode = -3;
                            _statusDescription = Messages.OverwriteFailed();

                            if (checkedOutMessage != "")
                            {
                                _errorMessage = string.Concat(checkedOutMessage, Messages.SeparatorWithSpace(), _errorMessage);
                            }

                            WriteLogEntry();
                            _counter += docCounter;
                            UpdateProgress();
                            // _isSkipped marks failures of the policy action itself, such as a
                            // failed delete or check-in. The DontOverwrite and LeaveAsIs skips
                            // leave it unset.
                            _isSkipped = true;
                            return false;
                        }

                        // After a successful delete, the status is reset and _isFileExists
                        // cleared, so later steps work from the file's new state; code 3 marks it
                        // as overwritten.
                        file.ResetStatus();
                        _isFileExists = false;
                        _errorCode = 3;
                        _statusDescription = Messages.FileOverwritten();
                        return true;

                    case FileOptions.ExistingFileSettingsOptions.CreateNewVersion:
                        // A file that is not checked out gets a new version without any change to
                        // the codes set so far.
                        if (file.IsCheckedOut() == false)
                        {
                            return true;
                        }

                        switch (_settings.FileOptions.UserCheckedOutAction)
                        {
                            // LeaveAsIs skips a checked-out file with code 2 and counts it as not
                            // updated.
                            case FileOptions.CheckedOutUserOptions.LeaveAsIs:
                                if (file.Exists() == false)
                                {
                                    return true;
                                }

                                _errorCode = 2;
                                _statusDescription = Messages.CheckedOutFileSkipped();
                                updatedToDocNameNotExists++;
                                WriteLogEntry();
                                _counter += docCounter;
                                UpdateProgress();
                                return false;

                            // Overwrite on a checked-out file returns true with code 3 without
                            // deleting anything. ApplyMetadata already cleared the properties
                            // under this same setting.
                            case FileOptions.CheckedOutUserOptions.Overwrite:
                                _errorCode = 3;
                                _statusDescription = Messages.CheckedOutFileOverwritten();
                                return true;

                            // The file is checked in first. On success its status is refreshed and
                            // code 1 is set, and on failure it is logged with code -4 and skipped.
                            case FileOptions.CheckedOutUserOptions.CheckIn:
                                if (CheckInFile(file) == false)
                                {
                                    _errorCode = -4;
                                    _statusDescription = Messages.CheckInFailed();
                                    WriteLogEntry();
                                    _counter += docCounter;
                                    UpdateProgress();
                                    _isSkipped = true;
                                    return false;
                                }

                                file.ResetStatus();
                                _errorCode = 1;
                                _statusDescription = Messages.FileCheckedIn();
                                return true;

                            // Any other checked-out action lets the file through without changing
                            // the codes.
                            default:
                                return true;
                        }

                    default:
                        return true;
                }
            }

            // Reached only when the policy was already applied for this item. A checked-out file
            // is checked in, and any file that gets past this point ends with code 1.
            if (file.IsCheckedOut())
            {
                if (CheckInFile(file) == false)
                {
                    _errorCode = -4;
                    _statusDescription = Messages.CheckInFailed();
                    WriteLogEntry();
                    _counter += docCounter;
                    UpdateProgress();
                    _isSkipped = true;
                    return false;
                }

                file.ResetStatus();
            }

            _errorCode = 1;
            _statusDescription = Messages.FileCheckedIn();

            return true;
        }

        /// <summary>
        /// Sets the not-found status with code 1 for a missing folder and marks the policy as
        /// applied. It returns true in every case, so no existing-folder option can stop the update
        /// here.
        /// </summary>
        private bool CheckExistingFolder(SPListMSPFolder folder, double docCounter)
        {
            if (folder.Exists() == false)
            {
                _existingItemChecked = true;
                _errorCode = 1;
                _statusDescription = Messages.FolderNotFound();
            }

            return true;
        }

        /// <summary>
        /// Processes one file: validation first, then the existing-file policy, then a delete, a
        /// link-file upload or a property update. _existingItemChecked is reset at the start so the
        /// policy runs once for this file. When CheckExistingFile lets the file through, the
        /// finally block advances the counter, appends warning, version and approval notes and
        /// writes the log entry. A failed validation only marks the item skipped here, since
        /// validation already logged it.
        /// </summary>
        private void UpdateFile(SPListMSPFile file, string modParentDocName, double docCounter)
        {
            // success starts false. Only the link upload or the property update can make it true.
            bool success = false;
            _existingItemChecked = false;

            if (isMetadataValidationSuccess(file, modParentDocName, docCounter))
            {
                if (CheckExistingFile(file, docCounter))
                {
                    bool canUpdate = true;

                    try
                    {
                        try
                        {
                            // _processedCount counts every file that passed validation and the
                            // policy, including ones that are then rejected or fail.
                            _processedCount++;

                            if (isRuleValidationSuccess)
                            {
                                // With required values missing, the file is not changed; only code
                                // -10 and its status are set.
                                if (missingMetaFileColumns)
                                {
                                    _errorCode = -10;
                                    _statusDescription = Messages.RequiredValuesMissing();
                                }
                                else if (_itemActionOption == ItemActionOptions.Delete)
                                {
                                    // Delete needs an existing file. A missing one gets code -702
                                    // and a detailed message, and is also written to the log.
                                    if ((file != null) && (file.Exists()))
                                    {
                                        // A failed delete is reported as a failure; a successful
                                        // one keeps the code set earlier.
                                        if (DeleteItem(file) == false)
                                        {
                                            success = false;
                                            _errorCode = -7;
                                            _statusDescription = Messages.UpdateFailed();
                                        }
                                    }
                                    else
                                    {
                                        _errorCode = -702;
                                        _statusDescription = Messages.DeleteFileNotFound();
                                        _errorMessage = Messages.DeleteFileNotFoundDetail();
                                        Logger.GetInstance().WriteToLog(ResourceString.GetResourceString("2500000008"),
                                            Messages.DeleteFileNotFoundLog(), Messages.DeleteFileNotFoundDetail());
                                    }
                                }
                                else
                                {
                                    try
                                    {
                                        try
                                        {
                                            bool isCheckedOutForSuppression = false;
                                            bool versionSuppressRequired = _settings.FileOptions.VersionSuppressRequired;

                                            // The first-version suppression step needs three
                                            // things: suppression is required by the settings, the
                                            // file is at the first version label, and versioning
                                            // is enabled.
                                            if ((versionSuppressRequired) &&
                                                (file.GetVersionLabel() == Messages.FirstVersionLabel()) &&
                                                (_isVersioningEnabled))
                                            {
                                                // SuppressVersion's result decides canUpdate. A
                                                // false result skips the whole property update below
                                                // but not the link-file step.
                                                canUpdate = SuppressVersion(file);
                                                file.ResetStatus();
                                            }

                                            // A link file is created only when all of these hold:
                                            // the file does not yet exist, the action type is the
                                            // one keyed 2500000017, the content type id starts
                                            // with the link content type prefix (ignoring case),
                                            // and a link URL is set.
                                            if ((!file.Exists()) &&
                                                (_spListMActionType == ResourceString.GetResourceString("2500000017")) &&
                                                (_contentType != null) &&
                                                (_contentType.Id.StartsWith(Messages.LinkContentTypeId(),
                                                    StringComparison.InvariantCultureIgnoreCase)) &&
                                                (!string.IsNullOrEmpty(file.GetLinkUrl())))
                                            {
                                                StringBuilder linkContent = new StringBuilder();

                                                try
                                                {
                                                    // The resource template is filled with the link URL
                                                    // as argument 0 and the content type name as
                                                    // argument 1.
                                                    linkContent.AppendFormat(
                                                        Properties.Resources.ResourceManager.GetString(Messages.LinkFileTemplateKey()),
                                                        file.GetLinkUrl(), _contentType.Name);

                                                    using (MemoryStream stream = new MemoryStream())
                                                    {
                                                        using (StreamWriter writer = new StreamWriter(stream))
                                                        {
                                                            writer.Write(linkContent.ToString());
                                                            // Flush pushes the text into the MemoryStream. The
                                                            // position is then rewound to 0 so that the upload
                                                            // reads from the start rather than from the end of
                                                            // the written text.
                                                            writer.Flush();

                                                            string comment = string.Empty;

                                                            if (!string.IsNullOrEmpty(_checkInComment))
                                                            {
                                                                // The check-in comment is resolved only when one is
                                                                // configured. Otherwise the upload gets an empty
                                                                // comment.
                                                                comment = ResolveComment(_checkInComment, false);
                                                            }

                                                            stream.Position = 0L;
                                                            success = file.UploadContent(stream, comment, false);
                                                            file.ResetStatus();
                                                            // The size of the created link file is recorded as
                                                            // 1. That value is added to _totalSize if the
                                                            // property update below succeeds.
                                                            _fileSize = 1d;
                                                            _updateMessage = Messages.LinkFileCreated();
                                                        }
                                                    }
                                                }
                                                catch (Exception exc)
                                                {
                                                    // A failed link upload is logged with its message.
                                                    // The property update below may still run and set
                                                    // success again.
                                                    success = false;
                                                    _errorMessage = string.Concat(Messages.LinkFileFailedPrefix(), exc.Message);
                                                    Logger.GetInstance().WriteToLog(ResourceString.GetResourceString("2500000008"),
                                                        Messages.LinkFileFailedLog(), Messages.LinkFileContext(), exc.Message);
                                                }
                                            }

                                            if (canUpdate)
                                            {
                                                // With suppression in effect, a file that is not
                                                // checked out is checked out first. Either way,
                                                // isCheckedOutForSuppression leads to
                                                // CheckInSuppressedVersion afterwards.
                                                if ((!file.IsCheckedOut()) && (versionSuppressRequired) && (_isVersioningEnabled))
                                                {
                                                    isCheckedOutForSuppression = CheckOutFile(file);
                                                }
                                                else if (file.IsCheckedOut())
                                                {
                                                    if ((versionSuppressRequired) && (_isVersioningEnabled))
                                                    {
                                                        isCheckedOutForSuppression = true;
                                                    }
                                                }

                                                if (file.Exists())
                                                {
                                                    // Properties are written only to an existing file,
                                                    // and UpdateFileProperties also supplies the new
                                                    // version and the update message. For a missing
                                                    // file, success keeps its earlier value.
                                                    success = UpdateFileProperties(file, out _currentVersion, out _updateMessage);
                                                }
                                                else
                                                {
                                                    _statusDescription = Messages.FileNotFound();
                                                }

                                                // Each success counts one updated file, one new
                                                // version and the file's size.
                                                if (success)
                                                {
                                                    _errorCode = 1;
                                                    _totalSize += _fileSize;
                                                    _updatedFileCount++;
                                                    _newVersionCount++;
                                                }

                                                if (isCheckedOutForSuppression)
                                                {
                                                    CheckInSuppressedVersion(file);

                                                    // The suppressed check-in takes back the version
                                                    // counted above. The guard keeps the counter from
                                                    // going below zero. Example: after a failed update
                                                    // the counter stays 0 instead of becoming -1.
                                                    if (_newVersionCount > 0)
                                                    {
                                                        _newVersionCount--;
                                                    }
                                                }

                                                if (success)
                                                {
                                                    // Item settings are applied only after a successful
                                                    // update, and after any suppressed check-in.
                                                    ApplyItemSettings(file, _itemSettings);
                                                }

                                                // FinalizeFile and MemoryHelper.Release run whether
                                                // or not the update succeeded, as long as canUpdate
                                                // was true.
                                                FinalizeFile(file);
                                                MemoryHelper.Release();
                                            }
                                        }
                                        catch (Exception exc)
                                        {
                                            // An exception in any step above becomes code -7 with
                                            // its message. The outer finally still logs the file.
                                            success = false;
                                            _errorCode = -7;
                                            _errorMessage = exc.Message;
                                            _statusDescription = Messages.UpdateFailed();
                                            Logger.GetInstance().WriteToLog(ResourceString.GetResourceString("2500000008"),
                                                Messages.UpdateFileFailedLog(), exc.Message);
                                        }
                                    }
                                    finally
                                    {
                                        // The status is refreshed and the current version read
                                        // again even after a failure, so _currentVersion matches
                                        // the file's state afterwards.
                                        file.ResetStatus();
                                        _currentVersion = file.GetCurrentVersion().ToString();
                                    }
                                }
                            }
                            else
                            {
                                // A rule failure at this point counts as not updated with code 20.
                                success = false;
                                _errorCode = 20;
                                _statusDescription = Messages.RuleNotSatisfied();
                                updatedToDocNameNotExists++;
                            }
                        }
                        catch (Exception exc)
                        {
                            success = false;
                            _errorCode = -7;
                            _errorMessage = exc.Message;
                            _statusDescription = Messages.UpdateFailed();
                            Logger.GetInstance().WriteToLog(ResourceString.GetResourceString("2500000008"),
                                Messages.ProcessFileFailedLog(), exc.Message);
                        }
                    }
                    finally
                    {
                        // This finally runs for every file that got past CheckExistingFile. It
                        // adds docCounter once and writes one log entry.
                        _counter += docCounter;

                        if (_hasMetadataWarnings)
                        {
                            if ((!_warningColumnAdded) && (hasMetadata))
                            {
                                _warningColumnAdded = true;
                                AddWarningColumn();
                            }

                            // The warnings are joined with an explicit separator check instead of
                            // AppendMessage, then written to the warning column.
                            if ((_errorMessage != string.Empty) && (!_errorMessage.EndsWith(Messages.Separator())))
                            {
                                _errorMessage += Messages.SeparatorWithSpace();
                            }

                            _errorMessage = string.Concat(_errorMessage, Messages.WarningsLabel(), _metadataWarnings);
                            WriteWarning(document, _metadataWarnings);
                        }

                        if (missingMetaVersioning == true)
                        {
                            if ((_errorMessage != string.Empty) && (!_errorMessage.EndsWith(Messages.Separator())))
                            {
                                _errorMessage += Messages.SeparatorWithSpace();
                            }

                            _errorMessage = string.Concat(_errorMessage, Messages.VersionWarningLabel(), _versionWarning);
                        }

                        // Approval errors found while preparing metadata are appended even when
                        // the update itself succeeded.
                        if (_approvalStatusError != string.Empty)
                        {
                            _errorMessage = AppendMessage(_errorMessage,
                                string.Concat(Messages.ApprovalStatusLabel(), _approvalStatusError));
                        }

                        // A positive code with any non-blank message marks the status as completed
                        // with warnings. Example: code 1 with a version warning gets the suffix,
                        // while a negative code keeps its failure status unchanged.
                        if ((_errorCode > 0) && (_errorMessage.Trim() != string.Empty))
                        {
                            _statusDescription += Messages.CompletedWithWarnings();
                        }

                        // The log entry is written only after the status and message are final,
                        // and progress is updated after it.
                        WriteLogEntry();
                        UpdateProgress();
                    }
                }
            }
            else
            {
                // Validation already logged the item and updated progress, so only the skipped
                // flag is set here.
                _isSkipped = true;
            }
        }
    }
}
