/*
 * Walks the rows of a lookup table or an import table one at a time, resolves each row to a
 * SharePoint target (a list, folder, list item or file) and applies that row's action to it.
 * ProcessItems reads one row per pass and fills shared instance fields such as currentItemPath,
 * currentItemActionOption, targetReferenceColumn and MetadataReferenceColumn. It opens a new
 * target list only when the row's path leaves the previous list, then calls
 * ResolveDestinationContainer and Process, which read those fields, so they must be set first.
 * Process picks the concrete target and hands it to the PerformUpdationBy methods, then records
 * the outcome in CompleteUpdation. Failures are reported by setting itemErrorCode, tempErrorMsg
 * and errorMsgDescription and then calling GetTaskArgumentsStatus, rather than by throwing.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Globalization;
using System.Linq;
using System.Text.RegularExpressions;
using Pelvera.Office.SharePoint.Remoting;
using Pelvera.Office.SharePoint.Remoting.RequestManagement;
using Pelvera.SPListM.Resources;
using Pelvera.SPListM.SettingsReader;
using Pelvera.SPListM.Updating.Model;
using Pelvera.SPListM.Workflow.Actions;

namespace Pelvera.SPListM.Updating
{
    public partial class Evaluation: UpdateTask, ITask
    {
        /// <summary>
        /// This method is the entry point for importing items into SharePoint.
        /// </summary>
        internal override void ProcessItems()
        {
            // Path of the list that is currently open. Empty means no list is open, so the next
            // row with a path always opens one.
            string strPrevItemPath = string.Empty;
            // Message reported if the target list cannot be opened. It is chosen inside the
            // path-change block and used further down in the same pass.
            string strTemp = string.Empty;
            DataRow itemToUpdate = null;
            if (IsEvaluationPossible() && CheckIfSiteAndTargetLibraryExist())
            {
                // i counts records that have been handled against totalNoOfRecords, while n is the
                // physical row read next. A row with an empty path takes i back by one, so it does
                // not use up a record, but n still moves on. For example, with three records and a
                // blank second row, rows 0 to 3 are read.
                int i = 0;
                int n = 0;
                for (; i < totalNoOfRecords; i++, n++)
                {
                    // Cleared on every pass so that a failed read leaves null and the row is
                    // skipped.
                    itemToUpdate = null;
                    try
                    {
                        // Rows come from the lookup file only when the batch file doubles as the
                        // lookup file, and from UpdateItems in both import modes. In lookup mode
                        // without a batch lookup file, neither branch runs, itemToUpdate stays
                        // null, and each pass does nothing.
                        if (ActiveMode == MigrationRoleOptions.LookupAndEvaluation && this.SchemaModel.IsBatchFileUsedAsLookupFile)
                        {
                            EvalFileName = this.SchemaModel.Lookup.MetadataFile;
                            // Requests one row at n, so the loaded PageTable holds just that row
                            // in Rows[0].
                            this.SchemaModel.Lookup.ReadPage(n, 1, false);
                            itemToUpdate = this.SchemaModel.Lookup.PageTable.Rows[0];
                        }
                        else if (ActiveMode == MigrationRoleOptions.ImportList || ActiveMode == MigrationRoleOptions.ImportLibrary)
                        {
                            EvalFileName = this.SchemaModel.DestinationSite.TargetLibraryUrl.Trim();
                            this.SchemaModel.UpdateItems.ReadPage(n, 1, false);
                            itemToUpdate = this.SchemaModel.UpdateItems.PageTable.Rows[0]; 
                        }
                    }
                    catch (Exception ex)
                    {
                        // A read failure is logged and the row skipped. i still advances here, so
                        // running past the end of the data cannot make the loop spin forever.
                        Logger.GetSingleTon().WriteToLog(Literal.Global, Literal.FieldLessThanSpace, ex.Message);
                        itemToUpdate = null;
                    }
                    if (itemToUpdate != null)
                    {
                        // A false flag ends the whole loop, not just this row.
                        // DestroyAllSessionData still runs afterwards.
                        if (!AllowMediaControlExecution)
                        {
                            break;
                        }

                        // Progress and display state are reset per row before anything can report
                        // status for it.
                        weight = 1.0;
                        progressFactor = 0;
                        CanDisplayResult = false;
                        currentItem = i;

                        // Cleared on every row, so attachment folder and root names from an
                        // earlier row cannot carry over when this row lacks those columns.
                        MetadataReferenceColumn = string.Empty;
                        NameActionColumn = string.Empty;

                        if (ActiveMode == MigrationRoleOptions.LookupAndEvaluation)
                        {
                            ReferenceColumn = this.SchemaModel.Metadata.ReferenceColumn;
                            ActionColumn = this.SchemaModel.Metadata.ActionColumn;
                            AttachmentColumn = this.SchemaModel.Metadata.AttachmentColumn;

                            // Optional columns are read only when the table has them. A DBNull
                            // value becomes an empty string, as with every column read in this
                            // method.
                            if (itemToUpdate.Table.Columns.IndexOf(Literal.AttachRootName) != -1)
                                NameActionColumn = System.DBNull.Value.Equals(itemToUpdate[Literal.AttachRootName]) ? string.Empty : itemToUpdate[Literal.AttachRootName].ToString();
                            if (itemToUpdate.Table.Columns.IndexOf(Literal.AttachFolderName) != -1)
                                MetadataReferenceColumn = System.DBNull.Value.Equals(itemToUpdate[Literal.AttachFolderName]) ? string.Empty : itemToUpdate[Literal.AttachFolderName].ToString();

                            // With the reference option on, position mirrors the row's reference
                            // value. With it off, both are emptied, so Process and
                            // ResolveDestinationContainer treat the row as having no reference.
                            if (this.SchemaModel.Metadata.ReferenceOption)
                            {
                                position = string.Empty;
                                if (itemToUpdate.Table.Columns.IndexOf(ReferenceColumn)!=-1)
                                {
                                    targetReferenceColumn = System.DBNull.Value.Equals(itemToUpdate[ReferenceColumn]) ? string.Empty : itemToUpdate[ReferenceColumn].ToString();
                                    position = targetReferenceColumn;
                                }
                            }
                            else
                            {
                                targetReferenceColumn = string.Empty;
                                position = string.Empty;
                            }

                            // The per-row action text is read only in mixed-action mode. Otherwise
                            // the action comes from the settings in the region below.
                            if (this.SchemaModel.Metadata.MixedActionOption)
                            {
                                if (itemToUpdate.Table.Columns.IndexOf(ActionColumn) != -1)
                                    currentItemAction = System.DBNull.Value.Equals(itemToUpdate[ActionColumn]) ? string.Empty : itemToUpdate[ActionColumn].ToString();
                            }

                            if (this.SchemaModel.Metadata.AttachmentOption)
                            {
                                if (itemToUpdate.Table.Columns.IndexOf(AttachmentColumn) != -1)
                                    attachmentFileName = System.DBNull.Value.Equals(itemToUpdate[AttachmentColumn]) ? string.Empty : itemToUpdate[AttachmentColumn].ToString();
                            }
                        }

                        #region ItemActionSpecification

                        // In lookup mode the row's action text is matched against the configured
                        // option strings, ignoring case. Unknown text maps to None, which
                        // PerformUpdationByItemAction reports as an error. Empty text leaves
                        // currentItemActionOption as it already was.
                        if (ActiveMode == MigrationRoleOptions.LookupAndEvaluation)
                        {
                            if (this.SchemaModel.Metadata.MixedActionOption)
                            {
                                if (!string.IsNullOrEmpty(currentItemAction))
                                {
                                    if (string.Compare(currentItemAction, ApplicationSettingProvider.InstanceCreationOptionUpdate, true) == 0)
                                    {
                                        currentItemActionOption = ItemActionOptions.Update;
                                    }
                                    else if (string.Compare(currentItemAction, ApplicationSettingProvider.InstanceCreationOptionUpdateOrCreate, true) == 0)
                                    {
                                        currentItemActionOption = ItemActionOptions.UpdateOrCreate;
                                    }
                                    else if (string.Compare(currentItemAction, ApplicationSettingProvider.InstanceCreationOptionCreateNew, true) == 0)
                                    {
                                        currentItemActionOption = ItemActionOptions.CreateNew;
                                    }
                                    else if (string.Compare(currentItemAction, ApplicationSettingProvider.InstanceCreationOptionDelete, true) == 0)
                                    {
                                        currentItemActionOption = ItemActionOptions.Delete;
                                    }
                                    else if (string.Compare(currentItemAction, ApplicationSettingProvider.SchemaParameterNameDeleteAttachments, true) == 0)
                                    {
                                        currentItemActionOption = ItemActionOptions.DeleteAttachments;
                                    }
                                    else
                                    {
                                        currentItemActionOption = ItemActionOptions.None;
                                    }
                                }
                            }
                            else
                            {
                                // Without mixed actions, the single action from the metadata
                                // settings applies to every row. A setting outside these four
                                // values leaves the option unchanged.
                                if (this.SchemaModel.Metadata.ItemAction == Model.ItemActionOptions.Update)
                                {
                                    currentItemActionOption = ItemActionOptions.Update;
                                }
                                else if (this.SchemaModel.Metadata.ItemAction == Model.ItemActionOptions.Delete)
                                {
                                    currentItemActionOption = ItemActionOptions.Delete;
                                }
                                else if (this.SchemaModel.Metadata.ItemAction == Model.ItemActionOptions.UpdateOrCreate)
                                {
                                    currentItemActionOption = ItemActionOptions.UpdateOrCreate;
                                }
                                else if (this.SchemaModel.Metadata.ItemAction == Model.ItemActionOptions.CreateNew)
                                {
                                    currentItemActionOption = ItemActionOptions.CreateNew;
                                }
                            }
                        }
                        #endregion

                        // fileName stays empty in the import modes. It is filled only for lookup
                        // rows, which are the only ones checked for a missing parent folder
                        // further down.
                        string fileName = "";
                        if (ActiveMode == MigrationRoleOptions.ImportList || ActiveMode == MigrationRoleOptions.ImportLibrary)
                        {
                            // Import rows are addressed by their destination URL column. Lookup
                            // rows use the item name column instead.
                            currentItemPath = System.DBNull.Value.Equals(itemToUpdate[Literal.ItemDestinationURL]) ? string.Empty : itemToUpdate[Literal.ItemDestinationURL].ToString();
                            currentItemPath = EmptyFolderPath(currentItemPath);
                            CurrentFileOnProcess = currentItemPath;
                        }
                        else
                        {
                            fileName = System.DBNull.Value.Equals(itemToUpdate[Literal.ItemName]) ? string.Empty : itemToUpdate[Literal.ItemName].ToString();
                            fileName = EmptyFolderPath(fileName);

                            currentItemPath = fileName;
                            CurrentFileOnProcess = fileName;
                        }

                        if (ActiveMode == MigrationRoleOptions.ImportList || ActiveMode == MigrationRoleOptions.ImportLibrary)
                        {
                            // In the import modes the action column overrides any earlier option.
                            // Only an exact, case-sensitive match with the delete setting deletes:
                            // Delete when content comparison is allowed, otherwise DeleteAll. Any
                            // other value becomes UpdateAll.
                            currentItemAction = System.DBNull.Value.Equals(itemToUpdate[Literal.ItemAction]) ? string.Empty : itemToUpdate[Literal.ItemAction].ToString();
                            if (currentItemAction == ApplicationSettingProvider.InstanceCreationOptionDelete)
                            {
                                if (AllowContentComparison)
                                    currentItemActionOption = ItemActionOptions.Delete;
                                else
                                    currentItemActionOption = ItemActionOptions.DeleteAll;
                            }
                            else
                            {
                                currentItemActionOption = ItemActionOptions.UpdateAll;
                            }
                        }

                        destinationFileName = currentItemPath;

                        // Error fields are cleared before UpdatedStatus so the status shown for
                        // the new row does not repeat the previous row's error.
                        tempDstType = Literal.TypeString;
                        targetType = Literal.TypeString;
                        tempErrorMsg = string.Empty;
                        errorMsgDescription = string.Empty;
                        itemErrorCode = 0;

                        UpdatedStatus(); //Resetting the updation status status bar 

                        // A row with no path is not counted. The decrement cancels the loop's
                        // increment, so i stays the same while n moves to the next physical row.
                        if (System.DBNull.Value.Equals(currentItemPath) || currentItemPath == string.Empty)
                        {
                            i--;
                        }
                        else
                        {
                            // On the last counted record the lookup connection is closed before
                            // that record is processed. Its row has already been read into
                            // PageTable, and a failure here is only logged.
                            if (i == totalNoOfRecords - 1)
                            {
                                try
                                {
                                    SchemaModel.Lookup.CloseConnection();
                                }
                                catch(Exception ex)
                                {
                                    Logger.GetSingleTon().WriteToLog(Literal.Global, Literal.FieldLessThanSpace, ex.Message);
                                    itemToUpdate = null;
                                }
                            }

                            bool isTargetPathChanged = false;
                            tempDstLocation = Message.ActionAttempted;
                            destinationFileName = currentItemPath;
                            tempDstType = Literal.TypeString;
                            targetType = Literal.TypeString;
                            CurrentFileOnProcess = currentItemPath;

                            // A new list is opened when none is open yet, or when the path differs
                            // from the previous one (ignoring case) and is not the previous path
                            // followed by a match of DocumentsFolderRegexPattern. The previous
                            // path is regex-escaped, so its characters match literally. A path
                            // that equals the previous one in different case keeps the open list.
                            if (strPrevItemPath == string.Empty || (string.Compare(strPrevItemPath, currentItemPath, true, CultureInfo.InvariantCulture) != 0
                                && !Regex.IsMatch(currentItemPath.ToLower(), String.Concat(Regex.Escape(strPrevItemPath.ToLower()), Literal.DocumentsFolderRegexPattern))))
                            {
                                isTargetPathChanged = true;
                                // The previous target is released and disposed before the next one
                                // is opened, so at most one list is held at a time.
                                if (currentList != null)
                                {
                                    ReleaseTarget(previousTargetItem, this.ExecutedUrl);
                                    currentList.Dispose();
                                    currentList = null;
                                }

                                TaskRunnerEventSource.SetItemInProgress(true);
                                UpdatedStatus();
                                // A fresh PlaceHolder with the executing URL and current
                                // credentials is built for every list that gets opened.
                                PlaceHolder = new PlaceHolder(this.ExecutedUrl, GetCredentials());
                                currentList = GetTargetItem(currentItemPath, PlaceHolder, SharePointEnvironment.DestinationSharePoint);

                                if (this.currentList != null)
                                {
                                    // List import maps display names, adjusts the model and then
                                    // looks up the list element. The other modes also call
                                    // GetAllColumns first and skip AdjustModelToMethods when that
                                    // call set ArgumentListErrorMsg.
                                    if (ActiveMode == MigrationRoleOptions.ImportList)
                                    {
                                        AdjustColumnDisplayNameToInternalName(this.currentList);
                                        AdjustModelToMethods();
                                        GetSPListExe();
                                    }
                                    else
                                    {
                                        ArgumentListErrorMsg = string.Empty;
                                        AdjustColumnDisplayNameToInternalName(this.currentList);
                                        GetAllColumns();
                                        if (string.IsNullOrEmpty(ArgumentListErrorMsg))
                                        {
                                            AdjustModelToMethods();
                                        }
                                        GetSPListExe();
                                        if (currentItemActionOption != ItemActionOptions.CreateNew)
                                        {
                                            // Unless the action is CreateNew, the element found by
                                            // GetSPListExe is replaced with one looked up by
                                            // ReferenceColumn whenever it is missing or has a
                                            // different name (ignoring case).
                                            if (targetListExe == null || string.Compare(ReferenceColumn, targetListExe.GetName(), true, CultureInfo.InvariantCulture) != 0)
                                            {
                                                targetListExe = GetTargetListExe(ReferenceColumn);
                                            }
                                        }
                                    }

                                    // ReferenceColumn takes the resolved element's own name, so
                                    // later case-insensitive comparisons against
                                    // targetListExe.GetName() succeed.
                                    if (this.targetListExe != null)
                                    {
                                        ReferenceColumn = this.targetListExe.GetName();
                                        targetParam = this.targetListExe.GetUrl();
                                    }
                                    else
                                    {
                                        // Without a list element, error -700 is reported and the
                                        // loop ends for every remaining row, not just this one.
                                        itemErrorCode = -700;
                                        tempErrorMsg = string.Empty;
                                        errorMsgDescription = Message.ListNotExist;
                                        GetTaskArgumentsStatus();
                                        SetRelatedTaskArgumentsStatus();
                                        listItemUnderUpdation();
                                        break;
                                    }
                                }

                                // Later failures use the error already set while opening the list,
                                // or ControlNotExist when none was set.
                                strTemp = tempErrorMsg == string.Empty ? Message.ControlNotExist : tempErrorMsg;
                                // A list whose server reports the SP2003 version family is
                                // dropped. It is then reported with SchemaUnsup through the
                                // null-list branch further down.
                                if (this.currentList != null && this.currentList.GetWeb().GetServer().GetVersionFamily() == SPVersionFamily.SP2003)
                                {
                                    this.currentList.Dispose();
                                    this.currentList = null;
                                    strTemp = Message.SchemaUnsup;
                                }
                            }
                            // Creating actions need the parent folder to exist. It is created with
                            // its ancestors when CreateUnavailableFolders is on. Otherwise, or if
                            // creation fails, error -2 is reported and the row is skipped, still
                            // counting towards i.
                            if (currentList != null && ((currentItemActionOption == ItemActionOptions.CreateNew) || (currentItemActionOption == ItemActionOptions.UpdateOrCreate)))
                            {
                                string destinationPath = fileName;
                                RemoteNode destFolderObject;
                                char[] seperator = { '/', '\\' };
                                // Both slash kinds are trimmed from the end, so for example
                                // "Docs/A/" and "Docs\A\" both become the node path "Docs/A".
                                fileName = destinationPath.TrimEnd(seperator);
                                destFolderObject = currentList.ObjectTokenByPath(fileName);
                                if (!destFolderObject.IsContainerAvailable())
                                {
                                    if (SchemaModel.FolderOptions.CreateUnavailableFolders)
                                    {
                                        // EnsureFolderAncestors may replace destFolderObject with
                                        // the last node it visited, and that node is the one
                                        // disposed on failure.
                                        if (!EnsureFolderAncestors(ref destFolderObject))
                                        {
                                            itemErrorCode = -2;
                                            tempErrorMsg = Message.ParentFolderCreateError;
                                            errorMsgDescription = Message.FolderIneligible;
                                            GetTaskArgumentsStatus();
                                            destFolderObject.Dispose();
                                            destFolderObject = null;
                                            continue;
                                        }
                                    }
                                    else
                                    {
                                        itemErrorCode = -2;
                                        tempErrorMsg = Message.ParentFolderAbsent;
                                        errorMsgDescription = Message.ContainerUnavailable;
                                        GetTaskArgumentsStatus();
                                        destFolderObject.Dispose();
                                        destFolderObject = null;
                                        continue;
                                    }
                                }
                            }
                            // Runs for every row that got this far. It does nothing unless a list
                            // is open and the mode is lookup-and-evaluation.
                            ResolveDestinationContainer(fileName, itemToUpdate);
                            TaskRunnerEventSource.SetItemInProgress(false);

                            // Only a change of list refreshes the previous-path memory and the
                            // list-wide state.
                            if (isTargetPathChanged)
                            {
                                if (currentList != null)
                                {
                                    AdjustPreviousModelSchemaPath();
                                    // The previous path is taken from the list's own handle path
                                    // rather than from the row. Later rows inside that list then
                                    // compare equal or match the documents-folder pattern.
                                    strPrevItemPath = currentList.IsHandleCurrentlyAssigned();
                                    CurrentFileOnProcess = currentList.IsHandleCurrentlyAssigned();
                                    SetCurrentValues(currentList);
                                    destinationFileName = currentItemPath;
                                    tempDstType = Literal.TypeString;
                                    targetType = Literal.TypeString;
                                    // Error fields are cleared again because opening the list may
                                    // have set them, and they must not be attributed to this row's
                                    // update.
                                    tempErrorMsg = string.Empty;
                                    errorMsgDescription = string.Empty;
                                    itemErrorCode = 0;
                                    ResetEvaluationStatus();
                                    GetAttachments();
                                }
                                else if (currentList == null)
                                {
                                    // The previous path is cleared so the next row tries to open a
                                    // list again. Because of this, a null list always takes the
                                    // path-change branch, and Process is only reached with an open
                                    // list.
                                    strPrevItemPath = string.Empty;
                                    itemErrorCode = -700;
                                    tempErrorMsg = strTemp;
                                    errorMsgDescription = Message.TargetListUnavailable;
                                    GetTaskArgumentsStatus();
                                    SetRelatedTaskArgumentsStatus();
                                    // The description is changed after the status row is written,
                                    // so listItemUnderUpdation receives ControlNotExist while the
                                    // status keeps TargetListUnavailable.
                                    errorMsgDescription = Message.ControlNotExist;
                                    listItemUnderUpdation();
                                    continue;
                                }
                            }

                            // Process returns false only when the run stops early through the
                            // evaluation limit or cancellation, when exact-file mapping fails, or
                            // when the target cannot be resolved.
                            // In those cases the summary below is not written for this row.
                            if (Process())
                            {
                                // A value of 0 (the enum's default when no result was assigned) is
                                // treated as Complete. Its message then depends on whether any
                                // item failed.
                                if (CompleteUpdation == UpdateResult.Complete || (int)CompleteUpdation == 0)
                                {
                                    if (FailedCount > 0)
                                        errorMsgDescription = Message.MigrationPartiallyDoneDueToItemError;
                                    else
                                        errorMsgDescription = Message.MigrationCompleteMessage;
                                }
                                else if (CompleteUpdation == UpdateResult.CouldntContinue)
                                {
                                    errorMsgDescription = Message.MigrationPartiallyDoneDueToItemError;
                                }
                                else if (CompleteUpdation == UpdateResult.InCompleteByEvalLimit)
                                {
                                    errorMsgDescription = Message.MigrationInterruptedDueToEvaluation;
                                }
                                else if (CompleteUpdation == UpdateResult.InCompleteByCancellation)
                                {
                                    errorMsgDescription = Message.MigrationInterruptedDueToCancellation;
                                }

                                // Marks this row's summary as ready to show at full progress and
                                // counts it in tempTargetList before it is published.
                                CanDisplayResult = true;
                                progressPercentage = 100;
                                tempTargetList++;

                                UpdatedStatus();
                                SetRelatedTaskArgumentsStatus();
                                listItemUnderUpdation();
                                if (CompleteUpdation == UpdateResult.InCompleteByEvalLimit || CompleteUpdation == UpdateResult.InCompleteByCancellation)
                                {
                                    break;
                                }
                            }
                        }
                    }
                }
            }
            else if (ActiveMode == MigrationRoleOptions.LookupAndEvaluation)
            {
                // Reached when evaluation is impossible or the site or library is missing. Only a
                // column-driven batch lookup file is reported, and only for its first row, with
                // error -701. Nothing is updated.
                if (this.SchemaModel.IsBatchFileUsedAsLookupFile && SchemaModel.Lookup.MetadataOption == MetadataOption.ColumnDriven)
                {
                    Logger.GetSingleTon().WriteToLog(Literal.OperationFailed, Literal.FieldLessThanSpace, Message.NoRecord);

                    // Reads row 0 just to fill in the item name, reference and action for the
                    // single error record.
                    SchemaModel.Lookup.ReadPage(0, 1, false);
                    itemToUpdate = this.SchemaModel.Lookup.PageTable.Rows[0];
                    ReferenceColumn = SchemaModel.Metadata.ReferenceColumn;
                    ActionColumn = SchemaModel.Metadata.ActionColumn;
                    if (SchemaModel.Metadata.ReferenceOption)
                    {
                        position = string.Empty;
                        if (itemToUpdate.Table.Columns.IndexOf(ReferenceColumn) != -1)
                            position = System.DBNull.Value.Equals(itemToUpdate[ReferenceColumn]) ? string.Empty : itemToUpdate[ReferenceColumn].ToString();
                    }
                    if (SchemaModel.Metadata.MixedActionOption)
                    {
                        currentItemAction = string.Empty;
                        if (itemToUpdate.Table.Columns.IndexOf(ActionColumn) != -1)
                            currentItemAction = System.DBNull.Value.Equals(itemToUpdate[ActionColumn]) ? string.Empty : itemToUpdate[ActionColumn].ToString();
                    }

                    currentItemPath = System.DBNull.Value.Equals(itemToUpdate[Literal.ItemName]) ? string.Empty : itemToUpdate[Literal.ItemName].ToString();
                    currentItemPath = EmptyFolderPath(currentItemPath);
                    CurrentFileOnProcess = currentItemPath;

                    destinationFileName = currentItemPath;
                    targetType = Literal.TypeString;
                    itemErrorCode = -701;
                    // The action is compared ignoring case with invariant rules. Any other text,
                    // including empty, is reported as an update.
                    if (string.Equals(currentItemAction, ApplicationSettingProvider.InstanceCreationOptionCreateNew, System.StringComparison.InvariantCultureIgnoreCase))
                    {
                        errorMsgDescription = Message.ItemCreateAction;
                    }
                    else
                    {
                        errorMsgDescription = Message.ItemUpdateAction;
                    }
                    tempErrorMsg = Message.FileColumnNull;
                    GetTaskArgumentsStatus();
                }
            }
            // Runs on every path out of this method, including after the loop breaks early or when
            // nothing was processed.
            DestroyAllSessionData();
        }
        /// <summary>
        /// This method obtains the target list for the command executing site.
        /// </summary>
        private void GetSPListExe()
        {
            // Clears targetListExe, then looks up the list element by the list's detected version.
            // Version 1 uses one element name, while other versions try a primary name and then a
            // fallback. An exception is only logged and leaves targetListExe null, which
            // ProcessItems treats as a missing list unless the reference column lookup finds one.
            try
            {
                targetListExe = null;
                if (currentList.AutoDetectVersion() == 1)
                {   
                    targetListExe = currentList.GetVirtualServers().GetVirtualServerContent(Literal.SPListEx);
                }
                else
                {
                    targetListExe = currentList.GetVirtualServers().GetVirtualServerContent(Literal.SPListElement20);
                    if (targetListExe == null)
                        targetListExe = currentList.GetVirtualServers().GetVirtualServerContent(Literal.SPListElement20e);
                }
            }
            catch (Exception ex)
            {
                Logger.GetSingleTon().WriteToLog(Literal.OperationFailed, Literal.ExtensionObtainingFailed, ex.Message);
            }
        }
        /// <summary>
        /// This method resolves the folder that holds the item and adjusts the item path
        /// and the item action by the reference column.
        /// </summary>
        private void ResolveDestinationContainer(string itemPath, DataRow itemRow)
        {
            // Acts only in lookup mode with an open list. It caches the folder or library handle
            // for the row's path in currentItemHandlePath and currentItemHandleInSchema, and
            // repeats the remote lookup only when the path changes (ignoring case). In the import
            // modes the cached handle is left as it was.
            if (currentList != null && ActiveMode == MigrationRoleOptions.LookupAndEvaluation)
            {
                RemoteObjectType objectType = RemoteObjectType.Invalid;
                if (currentItemHandlePath == string.Empty || string.Compare(currentItemHandlePath, itemPath, true, CultureInfo.InvariantCulture) != 0)
                {
                    // GetContainerSpecificItem reports what the path points to through objectType.
                    object targetObject = currentList.GetContainerSpecificItem(itemPath, ref objectType);
                    if (objectType == RemoteObjectType.Folder)
                    {
                        currentItemHandlePath = itemPath;
                        currentItemHandleInSchema = targetObject as RemoteNode;
                    }
                    else if (objectType == RemoteObjectType.Library)
                    {
                        currentItemHandlePath = itemPath;
                        // For a library path the list's own root container is cached instead of
                        // the returned object.
                        currentItemHandleInSchema = currentList.GetContainer();
                    }
                    else
                    {
                        // Any other kind clears the cache, so Process resolves currentItemPath
                        // itself instead of using a handle.
                        currentItemHandlePath = string.Empty;
                        currentItemHandleInSchema = null;
                    }
                }
                else
                {
                    // A reused handle counts as a folder even if it was first cached for a library
                    // path. The reference handling below treats both the same way.
                    objectType = RemoteObjectType.Folder;
                }

                if (objectType == RemoteObjectType.Folder || objectType == RemoteObjectType.Library)
                {
                    // A reference value is applied to the path and action only when it is
                    // non-empty and the action is not CreateNew. The two special mapping values
                    // widen the action to the whole container. A real reference column appends the
                    // value to the path.
                    if (!string.IsNullOrEmpty(targetReferenceColumn) && currentItemActionOption != ItemActionOptions.CreateNew)
                    {
                        currentItemPath = itemPath;
                        if (targetReferenceColumn == ApplicationSettingProvider.MappingColumnRootFolderValue)
                        {
                            // The root folder value turns any action except Delete into UpdateAll,
                            // and Delete stays Delete.
                            if (currentItemActionOption != ItemActionOptions.Delete)
                            {
                                currentItemActionOption = ItemActionOptions.UpdateAll;
                            }
                        }
                        else if (targetReferenceColumn == ApplicationSettingProvider.MappingColumnDocLibraryValue)
                        {
                            // The library value turns Delete into DeleteAll and every other action
                            // into UpdateAll.
                            if (currentItemActionOption == ItemActionOptions.Delete)
                                currentItemActionOption = ItemActionOptions.DeleteAll;
                            else
                                currentItemActionOption = ItemActionOptions.UpdateAll;
                        }
                        else if (targetListExe != null && string.Compare(ReferenceColumn, targetListExe.GetName(), true, CultureInfo.InvariantCulture) == 0)
                        {
                            // The reference value becomes a path segment with its outer '/'
                            // characters removed. For example, "Docs/A" with value "/x/" becomes
                            // "Docs/A/x".
                            if (!itemPath.EndsWith(Literal.ForwardSlash))
                            {
                                itemPath += Literal.ForwardSlash;
                            }
                            char[] trimChars = { '/' };
                            targetReferenceColumn = targetReferenceColumn.Trim(trimChars);
                            currentItemPath = String.Concat(itemPath, targetReferenceColumn);
                        }
                    }
                }
            }
        }
        /// <summary>
        /// This method resolves the target of the current item and updates it by the item action.
        /// </summary>
        internal bool Process()
        {
            // Picks the target object and its kind, then dispatches by kind. Without a cached
            // handle it resolves currentItemPath directly. With a handle, it uses exact file
            // mapping for CreateNew, the handle itself for an empty or special reference, and
            // otherwise a search inside the handle by reference value. Returns false when mapping
            // fails, the target is invalid, or the run stops on the evaluation limit or on
            // cancellation.
            RemoteItem listItem = null;
            Document document = null;
            RemoteNode targetFolder = null;
            RemoteObjectType compType = RemoteObjectType.Invalid;
            object compPat = null;

            bool isNewContainerCreated = false;
            // Keeps position in step with targetReferenceColumn, which ResolveDestinationContainer
            // may have trimmed.
            position = targetReferenceColumn;
            if (currentItemHandleInSchema == null)
            {
                compPat = currentList.GetContainerSpecificItem(currentItemPath, ref compType);
                // When the path is resolved directly, isNewContainerCreated is true only if the
                // folder options restrict the update to the root folder or the folder structure.
                isNewContainerCreated = SchemaModel.FolderOptions.UpdateRootFolderOnly || SchemaModel.FolderOptions.UpdateFolderStructureOnly;
            }
            else
            {
                CurrentFileOnProcess = currentItemHandleInSchema.IsHandleCurrentlyAssigned();
                if (currentItemActionOption == ItemActionOptions.CreateNew)
                {
                    // A mapping failure has already been reported, so this only stops the row.
                    if (!GetTargetByExactFileMapping(ref compPat, ref compType))
                        return false;
                }
                else if (string.IsNullOrEmpty(targetReferenceColumn) || targetReferenceColumn == ApplicationSettingProvider.MappingColumnRootFolderValue || targetReferenceColumn == ApplicationSettingProvider.MappingColumnDocLibraryValue)
                {
                    // The handle itself is the target, and isNewContainerCreated is set only when
                    // there is no reference value at all.
                    isNewContainerCreated = string.IsNullOrEmpty(targetReferenceColumn);
                    compPat = currentItemHandleInSchema;
                    compType = RemoteObjectType.Folder;
                }
                else
                {
                    // If nothing matches the reference value and the action is UpdateOrCreate,
                    // exact file mapping supplies a creation target. For other actions a miss
                    // leaves compType Invalid, which is reported below.
                    compPat = currentItemHandleInSchema.GetTargetByFileReference(targetListExe, targetReferenceColumn, ref compType);
                    if (compType == RemoteObjectType.Invalid && currentItemActionOption == ItemActionOptions.UpdateOrCreate)
                    {
                        if (!GetTargetByExactFileMapping(ref compPat, ref compType))
                            return false;
                    }
                    else
                        isNewContainerCreated = true;
                }
            }

            if (compType == RemoteObjectType.Folder || compType == RemoteObjectType.Library)
            {
                // A library maps to the list's root container, and a folder is the found object
                // itself. The version flag is true for any detected version other than 1.
                targetFolder = compType == RemoteObjectType.Library ? currentList.GetContainer() : compPat as RemoteNode;
                PerformUpdationByItemAction(currentItemActionOption, targetFolder, currentList.AutoDetectVersion() != 1, isNewContainerCreated);

                // CanContinue is checked first, then cancellation, then the evaluation limit. For
                // example, a cancelled run that also reached its limit ends as
                // InCompleteByCancellation.
                if (!CanContinue)
                    CompleteUpdation = UpdateResult.CouldntContinue;
                else if (ProcessStatus)
                    CompleteUpdation = UpdateResult.InCompleteByCancellation;
                else if (!UpdateAllowanceEvaluator.CanContinue())
                    CompleteUpdation = UpdateResult.InCompleteByEvalLimit;
                else
                    CompleteUpdation = UpdateResult.Complete;

                // The cached handle is kept alive for later rows. Only a separately obtained
                // folder is disposed here.
                if (!targetFolder.Equals(currentItemHandleInSchema))
                {
                    targetFolder.Dispose();
                    targetFolder = null;
                }
            }
            else if (compType == RemoteObjectType.ListItem)
            {
                // Progress weights are reset because a single list item or file is the whole unit
                // of work.
                weight = 1.0;
                progressFactor = 0;
                listItem = compPat as RemoteItem;
                PerformUpdationByListItemAction(currentItemActionOption, listItem);

                if (!CanContinue)
                    CompleteUpdation = UpdateResult.CouldntContinue;
                else if (ProcessStatus)
                    CompleteUpdation = UpdateResult.InCompleteByCancellation;
                else if (!UpdateAllowanceEvaluator.CanContinue())
                    CompleteUpdation = UpdateResult.InCompleteByEvalLimit;
                else
                    CompleteUpdation = UpdateResult.Complete;

                // The list item is owned here and disposed as soon as its action is done.
                listItem.Dispose();
                listItem = null;
            }
            else if (compType == RemoteObjectType.File)
            {
                weight = 1.0;
                progressFactor = 0;
                document = compPat as Document;
                PerformUpdationByDocumentAction(currentItemActionOption, document);

                if (!CanContinue)
                    CompleteUpdation = UpdateResult.CouldntContinue;
                else if (ProcessStatus)
                    CompleteUpdation = UpdateResult.InCompleteByCancellation;
                else if (!UpdateAllowanceEvaluator.CanContinue())
                    CompleteUpdation = UpdateResult.InCompleteByEvalLimit;
                else
                    CompleteUpdation = UpdateResult.Complete;

                document.Dispose();
                document = null;
            }
            else if (compType == RemoteObjectType.Invalid)
            {
                // No usable target: error -702 is reported and false is returned, so ProcessItems
                // writes no summary for the row.
                itemErrorCode = -702;
                tempErrorMsg = Message.TargetFolderUnavailable;
                errorMsgDescription = Message.TargetUnavailable;
                GetTaskArgumentsStatus();
                UpdatedStatus();
                return false;
            }

            // These two outcomes return false, so ProcessItems skips the summary for the row.
            if (CompleteUpdation == UpdateResult.InCompleteByEvalLimit || CompleteUpdation == UpdateResult.InCompleteByCancellation)
            {
                return false;
            }
            return true;
        }
        /// <summary>
        /// This method obtains the target item by exact file mapping option.
        /// </summary>
        private bool GetTargetByExactFileMapping(ref object targetItem, ref RemoteObjectType targetType)
        {
            // Starts from the cached handle. If the row names an attachment folder, the target
            // becomes handle path + "/" + that name, for example "/Docs" and "Archive" give
            // "/Docs/Archive", and the folder is created with its ancestors if missing. A failure
            // reports -2 and returns false.
            string parentDir = string.Empty;
            RemoteNode targetNode = currentItemHandleInSchema;
            if (!string.IsNullOrEmpty(MetadataReferenceColumn))
            {
                parentDir = String.Concat(currentItemHandleInSchema.IsHandleCurrentlyAssigned(), Literal.ForwardSlash, MetadataReferenceColumn);

                targetNode = currentList.ObjectTokenByPath(parentDir);

                if (!EnsureFolderAncestors(ref targetNode))
                {
                    itemErrorCode = -2;
                    tempErrorMsg = Message.LibraryFolderUnavailable;
                    errorMsgDescription = Message.FolderIneligible;
                    GetTaskArgumentsStatus();
                    targetNode.Dispose();
                    targetNode = null;

                    return false;
                }
            }

            // targetNode is either the cached handle or the node for the attachment folder.
            targetNode.ResetStatus();

            // Version 1 targets a list item at folder path/reference value plus
            // DocumentFolderRegexPattern, but only when the folder exists and the reference value
            // is not blank. Other versions target the folder's own container as a file.
            if (currentList.AutoDetectVersion() == 1)
            {
                if (targetNode != null && targetNode.IsContainerAvailable() && !string.IsNullOrEmpty(targetReferenceColumn.Trim()))
                {
                    string attachmentTargetPath = String.Concat(targetNode.IsHandleCurrentlyAssigned(), Literal.ForwardSlash, targetReferenceColumn, Literal.DocumentFolderRegexPattern);
                    targetItem = this.currentList.GetNodeForTargetPath(attachmentTargetPath);
                    targetType = RemoteObjectType.ListItem;
                }
            }
            else
            {
                if (targetNode != null && targetNode.IsContainerAvailable())
                {
                    targetItem = targetNode.GetSelfContainer();
                    targetType = RemoteObjectType.File;
                }
            }
            // Also returns true when neither condition held. targetItem and targetType are then
            // left untouched, and Process reports an Invalid type as error -702.
            return true;
        }
        /// <summary>
        /// Makes sure the folder and all its ancestors exist, creating the missing ones.
        /// </summary>
        private bool EnsureFolderAncestors(ref RemoteNode folder)
        {
            // Returns true without change when the folder is null or already exists. Otherwise it
            // rebuilds the path segment by segment and creates each missing level, stopping at the
            // first failed creation. folder ends up as the last node visited. An exception is
            // logged with the path built so far and returns false.
            bool returnValue = true;
            string filePath = string.Empty;
            string sitePath = string.Empty;
            try
            {
                if ((folder != null) && (!folder.IsContainerAvailable()))
                {
                    sitePath = folder.RelativeUrl;
                    // Spaces are replaced by SpaceReplacement and the leading slash is dropped
                    // before splitting. For example, "/Docs/A/B" gives "Docs", "A", "B", which are
                    // checked as "/Docs", "/Docs/A" and "/Docs/A/B".
                    sitePath = sitePath.Replace(Literal.SpaceReplacement, Literal.ForwardSlash);
                    if (sitePath.StartsWith(Literal.ForwardSlash))
                    {
                        sitePath = sitePath.Substring(1);
                    }
                    string[] destinationFilePath;
                    int index;
                    char[] totalArray = { '/' };
                    destinationFilePath = sitePath.Split(totalArray);
                    sitePath = string.Empty;
                    for (index = 0; returnValue && index < destinationFilePath.Length; index++)
                    {
                        filePath = destinationFilePath[index].Trim();
                        // Empty or blank segments, for example from "//", are skipped and add no
                        // level.
                        if (!string.IsNullOrEmpty(filePath))
                        {
                            sitePath = String.Concat(sitePath, Literal.ForwardSlash, filePath);
                            folder = currentList.ObjectTokenByPath(sitePath);
                            if (!folder.IsContainerAvailable())
                                returnValue = folder.CreateContainer();
                        }
                    }
                }
            }
            catch(Exception ex)
            {
                returnValue = false;
                Logger.GetSingleTon().WriteToLog(Literal.OperationFailed, Literal.TargetNodeAccessFailed, ex.Message, sitePath);
            }
            return returnValue;
        }
        private void PerformUpdationByItemAction(ItemActionOptions itemActionOpt, RemoteNode targetItem, bool isLaterVersion, bool isNewContainerCreated)
        {
            // Applies the action to a folder or container, but only while
            // AllowMediaControlExecution is set. Otherwise it does nothing. Actions outside the
            // listed cases also do nothing. An exception is reported as -800, described as a
            // create or an update depending on the action.
            Document virtualDocument = null;
            try
            {
                if (AllowMediaControlExecution)
                {
                    targetItem.ResetStatus();

                    if (ActiveMode == MigrationRoleOptions.ImportList)
                    {
                        // List import is recorded in isListImport before the switch so the update
                        // and create helpers can see it.
                        isListImport = true;
                    }
                    switch (itemActionOpt)
                    {
                        case ItemActionOptions.Update:
                        // Updates need an existing container. A missing one is reported as -7 with
                        // wrong parameter settings.
                        case ItemActionOptions.UpdateAll:
                            if (targetItem.IsContainerAvailable())
                                UpdateItemProperty(targetItem, currentItemPath, isNewContainerCreated, 1.0, isLaterVersion);
                            else
                            {
                                itemErrorCode = -7;
                                errorMsgDescription = Message.WrongParameterSettings;
                                tempErrorMsg = Message.ParameterIneligible;
                                Logger.GetSingleTon().WriteToLog(Literal.OperationFailed, Literal.PatNeg, Message.ParameterIneligible);
                                GetTaskArgumentsStatus();
                            }
                            break;
                        case ItemActionOptions.Delete:
                            // Delete goes through the same UpdateItemProperty call as an update,
                            // with no availability check first.
                            UpdateItemProperty(targetItem, currentItemPath, isNewContainerCreated, 1.0, isLaterVersion);
                            break;
                        case ItemActionOptions.CreateNew:
                            CreateNewDocument(virtualDocument, targetItem);
                            break;
                        case ItemActionOptions.UpdateOrCreate:
                            // The create-or-update choice is made here by whether the container
                            // exists.
                            if (targetItem.IsContainerAvailable())
                                UpdateItemProperty(targetItem, currentItemPath, isNewContainerCreated, 1.0, isLaterVersion);
                            else
                                CreateNewDocument(virtualDocument, targetItem);
                            break;
                        case ItemActionOptions.DeleteAll:
                            // DeleteAll on a missing container returns without reporting anything.
                            // Otherwise it counts the removal and deletes the attachments.
                            if (!targetItem.IsContainerAvailable())
                                return;
                            RemoveAttachments++;
                            DeleteAttachments(targetItem);
                            break;
                        case ItemActionOptions.None:
                            // An action text that matched no known option is reported as -7 and
                            // quoted in the status and log messages.
                            itemErrorCode = -7;
                            errorMsgDescription = Message.WrongActionSpecificationOption;
                            tempErrorMsg = String.Concat(Message.UnsupActionSpecOpt, currentItemAction, Message.NotSpecified);
                            Logger.GetSingleTon().WriteToLog(Literal.OperationFailed, Literal.PatNeg, String.Concat(Message.UnsupActionSpecOpt, currentItemAction, Message.NotSpecifiedLogSuffix));
                            GetTaskArgumentsStatus();
                            break;
                    }
                }
            }
            catch (Exception ex)
            {
                Logger.GetSingleTon().WriteToLog(Literal.OperationFailed, Literal.PatNeg, ex.Message);
                itemErrorCode = -800;
                errorMsgDescription = itemActionOpt == ItemActionOptions.CreateNew ? Message.ItemCreateAction : Message.ItemUpdateAction;
                tempErrorMsg = ex.Message;
                GetTaskArgumentsStatus();
            }
        }
        private void PerformUpdationByFolderAction(ItemActionOptions itemActionOpt, RemoteNode updateTarget)
        {
            // With the reference option on, the target inside updateTarget is located through
            // targetListExe and the reference value. A list item goes to the list item action, and
            // a folder goes to the item action with isLaterVersion false and isNewContainerCreated
            // true. Other kinds, or no list element, report -7. With the option off, updateTarget
            // is used directly. Exceptions are only logged, with no error code set.
            List referenceList = null;
            RemoteItem listItem = null;
            RemoteNode folder = null;

            try
            {
                if (SchemaModel.Metadata.ReferenceOption)
                {
                    if (this.targetListExe != null)
                    {
                        RemoteObjectType targetObjectType = RemoteObjectType.Invalid;
                        object targetingItem = updateTarget.GetTargetByFileReference(this.targetListExe, targetReferenceColumn, ref targetObjectType);
                        if (targetObjectType == RemoteObjectType.ListItem)
                        {
                            listItem = targetingItem as RemoteItem;
                            PerformUpdationByListItemAction(itemActionOpt, listItem);
                        }
                        else if (targetObjectType == RemoteObjectType.Folder)
                        {
                            folder = targetingItem as RemoteNode;
                            PerformUpdationByItemAction(itemActionOpt, folder, false, true);
                        }
                        else
                        {
                            itemErrorCode = -7;
                            errorMsgDescription = Message.TargetTypeIneligible;
                            tempErrorMsg = Message.WrongTargetTypeSettings;
                            Logger.GetSingleTon().WriteToLog(Literal.OperationFailed, Literal.FolderActionFailed, Message.UnsupportedTargetType);
                            GetTaskArgumentsStatus();
                        }
                    }
                    else
                    {
                        itemErrorCode = -7;
                        errorMsgDescription = Message.FieldUnavailable;
                        tempErrorMsg = Message.ReferenceFieldNotAvailable;
                        Logger.GetSingleTon().WriteToLog(Literal.OperationFailed, Literal.FolderActionFailed, Message.ReferenceFieldNotAvailable);
                        GetTaskArgumentsStatus();
                    }
                }
                else
                {
                    PerformUpdationByItemAction(itemActionOpt, updateTarget, false, true);
                }
            }
            catch (Exception ex)
            {
                Logger.GetSingleTon().WriteToLog(Literal.OperationFailed, Literal.FolderActionFailed, ex.Message);
            }
            finally
            {
                // Only objects found here are disposed. updateTarget stays owned by the caller.
                if (listItem != null)
                {
                    listItem.Dispose();
                    listItem = null;
                }
                if (folder != null)
                {
                    folder.Dispose();
                    folder = null;
                }
                if (referenceList != null)
                {
                    referenceList = null;
                }
            }
        }
        private void PerformUpdationByFolderAction(ItemActionOptions itemActionOpt, object updateTarget, RemoteObjectType targetObjectType)
        {
            // The caller has already resolved the target and its kind. This overload acts only
            // when the reference option is on, and a null target reports -7. It disposes a list
            // item or folder target in finally, so the caller must not use that object afterwards.
            RemoteItem listItem = null;
            RemoteNode folder = null;

            try
            {
                // With the reference option off, nothing is done and no status is reported.
                if (SchemaModel.Metadata.ReferenceOption)
                {
                    if (updateTarget != null)
                    {
                        if (targetObjectType == RemoteObjectType.ListItem)
                        {
                            listItem = updateTarget as RemoteItem;
                            PerformUpdationByListItemAction(itemActionOpt, listItem);
                        }
                        else if (targetObjectType == RemoteObjectType.Folder)
                        {
                            folder = updateTarget as RemoteNode;
                            PerformUpdationByItemAction(itemActionOpt, folder, false, true);
                        }
                        else
                        {
                            itemErrorCode = -7;
                            errorMsgDescription = Message.TargetTypeIneligible;
                            tempErrorMsg = Message.WrongTargetTypeSettings;
                            Logger.GetSingleTon().WriteToLog(Literal.OperationFailed, Literal.FolderActionFailed, Message.UnsupportedTargetType);
                            GetTaskArgumentsStatus();
                        }
                    }
                    else
                    {
                        itemErrorCode = -7;
                        errorMsgDescription = Message.FieldUnavailable;
                        tempErrorMsg = Message.ReferenceFieldNotAvailable;
                        Logger.GetSingleTon().WriteToLog(Literal.OperationFailed, Literal.FolderActionFailed, Message.ReferenceFieldNotAvailable);
                        GetTaskArgumentsStatus();
                    }
                }
            }
            catch (Exception ex)
            {
                Logger.GetSingleTon().WriteToLog(Literal.OperationFailed, Literal.FolderActionFailed, ex.Message);
            }
            finally
            {
                if (listItem != null)
                {
                    listItem.Dispose();
                    listItem = null;
                }
                if (folder != null)
                {
                    folder.Dispose();
                    folder = null;
                }
            }
        }
    }
}
