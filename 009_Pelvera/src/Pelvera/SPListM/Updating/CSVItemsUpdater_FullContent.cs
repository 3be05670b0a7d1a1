/*
 * Runs the per-object update steps of the CSV updater for list items, files, folders and their
 * related entries, along with per-column value preparation and system-date parsing. Each top-level
 * update method stamps StartedTime, strOperation and strInformation, calls the lookup object's
 * OnUpdate or Apply, and then, in a finally block, turns the outcome into the shared ResultCode,
 * strResult and strMessage fields, using -800 to mark failure. Column handling starts in
 * UpdateRowColumns, which filters the mapped columns and passes each one to the OnUpdateRow
 * overload for the lookup's interface. That overload chooses fixed-value, file-data or
 * column-reference preparation and records metadata on the lookup object. PrepareSystemDates fills
 * the created and modified dates from configuration and gathers parse failures into
 * SystemDateErrors instead of throwing.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.Data;
using System.Collections.ObjectModel;
using System.Collections.Specialized;
using System.Globalization;
using Pelvera.SPListM.Updating.Model;


namespace Pelvera.SPListM.Updating
{
    
    public partial class CSVItemsUpdater : Pelvera.SPListM.Updating.ItemsUpdater, Pelvera.SPListM.Updating.ICSVItemsUpdater
    {

        #region SinletonCall

        /// <summary>
        /// Updates a single list item. It validates configuration, resets the lookup and prepares
        /// columns when they are not yet initialized, calls OnUpdate, and then commits or rolls
        /// back. OnUpdate still runs when validation returns false or throws, but neither Commit
        /// nor RollBack is called then, because hasCreatedList stays false. The counts are returned
        /// as strings and stay "0" if an exception happens before they are read.
        /// </summary>
        private bool UpdateItems(ILookup SinletonData, out string totalItemCount, out string successItemCount)
        {
            bool result = true;
            string errMsg = string.Empty;
            // Becomes true when IntializeColumns returns true or when the columns were already
            // initialized. It stays false if ConfigurationValidate returns false or the inner
            // block throws, which keeps Commit and RollBack from running.
            bool hasCreatedList = false;

            totalItemCount = "0";
            successItemCount = "0";

            try
            {
                // Every update method in this file resets StartedTime, so it marks the start of
                // the most recent single operation, not of a whole batch.
                this.StartedTime = DateTime.Now;

                this.strOperation =  Pelvera.SPListM.Updating.Resources.RS_UpdatingItems;
                this.strInformation = SinletonData.FileName;
                this.OnLogMessage(SinletonData);

                // The inner try isolates configuration and column setup. An exception here is only
                // logged, and execution carries on to OnUpdate instead of failing the whole
                // update.
                try
                {
                    // When validation returns false, neither ResetStatus nor column initialization
                    // runs.
                    if (ValidationHelper.ConfigurationValidate())
                    {
                        SinletonData.ResetStatus();

                        if (!SinletonData.ColumnsInit())
                        {
                            hasCreatedList = this.IntializeColumns(SinletonData);
                        }
                        else
                        {
                            hasCreatedList = true;
                        }
                    }
                }
                catch (Exception systemEx)
                {
                    EventLoggers.Instance.WriteToLog(Resources.RS_UpdateItems, Resources.RS_ItemActionMessage_Exception, Resources.RS_ItemActionMessage_Exception_ValidateConfiguration, systemEx.Message);
                }

                // OnUpdate's return value decides the outcome. If it throws, the count assignments
                // are skipped and both counts remain "0".
                result = SinletonData.OnUpdate();
                
                totalItemCount = SinletonData.TotalItemCount.ToString();
                successItemCount = SinletonData.SuccessItemCount.ToString();
            }
            catch (Exception ex)
            {
                errMsg = ex.Message;
                result = false;
            }
            finally
            {
                // Reached both when OnUpdate returned false and when an exception was caught. In
                // the first case errMsg is still empty, so strMessage is cleared even though the
                // update failed.
                if (!result)
                {
                    // A rollback exception is logged and swallowed so that the failure status
                    // below is still recorded.
                    try
                    {
                        if (hasCreatedList)
                        {
                            this.RollBack(SinletonData);
                        }
                    }
                    catch (Exception ex)
                    {
                        EventLoggers.Instance.WriteToLog(Resources.RS_ItemActionProcess_Title, Resources.RS_ItemActionMessage_Exception, Resources.RS_ItemActionProcess_Rollback, ex.Message);
                    }
                    // -800 is the failure code used by every update method in this file. The
                    // success branches never write ResultCode, so an earlier value is left as it
                    // was.
                    this.ResultCode = -800;
                    this.strResult = Pelvera.SPListM.SPListM.UpdateResult.Failure;
                    this.strMessage = errMsg;
                }
                else
                {
                    // A commit exception is only logged. The result is still reported as Success
                    // and the method returns true.
                    try
                    {
                        if (hasCreatedList)
                        {
                            this.Commit(SinletonData);
                        }
                    }
                    catch (Exception ex)
                    {
                        EventLoggers.Instance.WriteToLog(Resources.RS_ItemActionProcess_Title, Resources.RS_ItemActionMessage_Exception, Resources.RS_ItemActionProcess_Commit, ex.Message);
                    }
                    this.strResult = Pelvera.SPListM.SPListM.UpdateResult.Success;
                    this.strMessage = "";
                }

            }
            return result;
        }


        /// <summary>
        /// Updates a file along one of three paths. If the file already exists and the
        /// configuration requires version suppression, only FileUpdater.UpdateItem writes it,
        /// OnUpdate is not called, and result stays true. Otherwise, when RequiresPostUpdate was
        /// set by a fixed-value column during column preparation, OnUpdate runs first and
        /// FileUpdater.UpdateItem writes again afterwards. With neither condition, OnUpdate alone
        /// does the work. No commit or rollback is involved, and only totalItemCount is filled
        /// here.
        /// </summary>
        private bool UpdateItems(IFileLookup SinletonData, out string totalItemCount, out string successItemCount)
        {
            bool result = true;
            string errMsg = string.Empty;

            totalItemCount = "0";
            successItemCount = "0";

            try
            {
                this.StartedTime = DateTime.Now;

                this.strOperation = Pelvera.SPListM.Updating.Resources.RS_UpdatingFiles;
                this.strInformation = SinletonData.FileName;
                this.OnLogMessage(SinletonData);

                // ItemExists is evaluated first, so version suppression applies only to files that
                // are already present. A new file always goes through one of the OnUpdate paths.
                if (SinletonData.ItemExists() && this.dsConfiguration.FileOptions.VersionSuppressRequired)
                {
                    FileUpdater.UpdateItem(SinletonData, true);
                }
                else if (this.RequiresPostUpdate)
                {
                    // ItemExists is read before OnUpdate, so isNewItem reflects the state before
                    // this update. For a new file the status is reset before the second write.
                    bool isNewItem = !SinletonData.ItemExists();
                    result = SinletonData.OnUpdate();
                    if (isNewItem)
                    {
                        SinletonData.ResetStatus();
                    }
                    // This write runs even when OnUpdate returned false, and the recorded outcome
                    // is still OnUpdate's.
                    FileUpdater.UpdateItem(SinletonData, true);
                }
                else
                {
                    result = SinletonData.OnUpdate();
                }

                // ApplyFileProperties and ResetStatus run after any of the three paths and
                // whatever result was returned. An exception from either one turns the outcome
                // into a failure.
                this.ApplyFileProperties(SinletonData);
                SinletonData.ResetStatus();
                totalItemCount = SinletonData.TotalItemCount.ToString();
            }
            catch (Exception ex)
            {
                errMsg = ex.Message;
                result = false;
            }
            finally
            {
                // Unlike the list-item overload, there is no commit or rollback here; only the
                // status fields are set.
                if (!result)
                {
                    this.ResultCode = -800;
                    this.strResult = Pelvera.SPListM.SPListM.UpdateResult.Failure;
                    this.strMessage = errMsg;
                }
                else
                {
                    this.strResult = Pelvera.SPListM.SPListM.UpdateResult.Success;
                    this.strMessage = "";
                }
            }
            return result;
            
        }

        /// <summary>
        /// Applies related entries to a file and folds any per-entry error text into the shared
        /// status. When RelatedEntryNames is set, its names are applied either through
        /// FileUpdater.ApplyEntry or through the lookup's Entries().Apply, chosen by
        /// UseFileUpdater. Otherwise every name returned by Entries().GetNames() is applied through
        /// Entries(). A non-empty string returned by an apply call counts as an error for that
        /// entry. Nothing is returned; callers read strResult and strMessage.
        /// </summary>
        private void UpdateRelatedEntries(IFileLookup SinletonData)
        {
            string errLog = string.Empty;
            StringBuilder errors = new StringBuilder();
            ReadOnlyCollection<string> entryNames = null;

            try
            {
                this.StartedTime = DateTime.Now;

                this.strOperation = Pelvera.SPListM.Updating.Resources.RS_UpdatingEntries;
                this.strInformation = SinletonData.FileName;

                if (!string.IsNullOrEmpty(this.RelatedEntryNames))
                {
                    // Example: "A; B;;C" splits into "A", " B", "" and "C". The empty piece is
                    // skipped, and " B" is applied as "B", although the error line below quotes
                    // the untrimmed name.
                    foreach (string entryName in this.RelatedEntryNames.Split(';'))
                    {
                        try
                        {
                            if (!string.IsNullOrEmpty(entryName))
                            {
                                if (this.UseFileUpdater)
                                {
                                    // With UseFileUpdater the entry goes through FileUpdater;
                                    // otherwise the lookup applies it itself. Either way, the
                                    // returned text is the error for that entry.
                                    errLog = FileUpdater.ApplyEntry(SinletonData, entryName.Trim());
                                }
                                else
                                {
                                    errLog = SinletonData.Entries().Apply(entryName.Trim());
                                }

                                if (!string.IsNullOrEmpty(errLog))
                                {
                                    errors.AppendLine(Resources.RS_EntryError_Prefix + entryName + Resources.RS_EntryError_Separator + errLog + Resources.RS_EntryError_Suffix);
                                }
                            }
                        }
                        catch (Exception ex)
                        {
                            // A per-entry exception is logged together with the configured name
                            // list, and the loop moves on. It does not reach errors, so it does
                            // not change strResult.
                            EventLoggers.Instance.WriteToLog(Resources.RS_ItemActionProcess_LookupOption_Title, Resources.RS_ItemActionMessage_Exception_UpdateEntries, Resources.RS_EntryMessage_Configured, ex.Message, this.RelatedEntryNames);
                        }
                    }
                }
                else
                {
                    // The fallback path always uses Entries().Apply and ignores UseFileUpdater.
                    entryNames = SinletonData.Entries().GetNames();
                    foreach (string entryName in entryNames)
                    {
                        try
                        {
                            if (!string.IsNullOrEmpty(entryName))
                            {
                                errLog = SinletonData.Entries().Apply(entryName.Trim());
                                if (!string.IsNullOrEmpty(errLog))
                                {
                                    errors.AppendLine(Resources.RS_EntryError_Prefix + entryName + Resources.RS_EntryError_Separator + errLog + Resources.RS_EntryError_Suffix);
                                }
                            }
                        }
                        catch (Exception ex)
                        {
                            EventLoggers.Instance.WriteToLog(Resources.RS_ItemActionProcess_LookupOption_Title, Resources.RS_ItemActionMessage_Exception_UpdateEntries, Resources.RS_EntryMessage_Existing, ex.Message);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Only an exception outside the per-entry handlers, such as one from GetNames, is
                // added to errors and so marks the entries as failed.
                errors.AppendLine(ex.Message + Resources.RS_EntryError_End);
                EventLoggers.Instance.WriteToLog(Resources.RS_ItemActionProcess_LookupOption_Title, Resources.RS_ItemActionMessage_Exception_UpdateEntries, ex.Message);
            }
            finally
            {
                // strResult is overwritten in both branches, replacing the result of the preceding
                // file update. On errors, the entry messages are appended to the existing
                // strMessage instead of replacing it, and ResultCode is not touched.
                if (errors.Length > 0)
                {
                    this.strResult = Resources.RS_UpdateResult_EntriesFailed;
                    this.strMessage = this.AppendMessage(this.strMessage, Resources.RS_EntryErrors_Header + errors.ToString());
                }
                else
                {
                    this.strResult = Resources.RS_UpdateResult_EntriesUpdated;
                }
            }
        }

        /// <summary>
        /// Applies a file item after resetting its status. On success it increments FilesUpdated
        /// and advances UpdateProgress. On failure or exception it sets -800 and a file-failed
        /// result, and an exception is both logged and kept as strMessage.
        /// </summary>
        private bool UpdateFileItem(IFileLookup SinletonData)
        {
            bool result = true;
            string errMsg = string.Empty;

            try
            {
                this.StartedTime = DateTime.Now;

                this.strOperation = Pelvera.SPListM.Updating.Resources.RS_UpdatingFileItem;
                this.strInformation = SinletonData.FileName;
                SinletonData.ResetStatus();
                // strInformation is assigned again after ResetStatus, so it holds the file name as
                // read after the reset.
                this.strInformation = SinletonData.FileName;
                this.OnLogMessage(SinletonData);
                result = SinletonData.Apply();
            }
            catch (Exception ex)
            {
                errMsg = ex.Message;
                result = false;
                EventLoggers.Instance.WriteToLog(Resources.RS_UpdateItems, Resources.RS_ItemActionMessage_Exception_UpdateFile, ex.Message);
            }
            finally
            {
                if (!result)
                {
                    this.ResultCode = -800;
                    this.strResult = Resources.RS_UpdateResult_FileFailed;
                    this.strMessage = errMsg;
                }
                else
                {
                    this.FilesUpdated++;
                    this.strMessage = "";
                    this.strResult = Resources.RS_UpdateResult_FileUpdated;
                    UpdateProgress.Increment();
                }
            }
            return result;
        }

        /// <summary>
        /// Same pattern for folders. On success FoldersUpdated is incremented, and the result text
        /// marks the root folder separately; the root is detected with Equals against
        /// ValidationHelper.RootFolder(). Exceptions are not logged here, only kept as strMessage.
        /// </summary>
        private bool UpdateFolderItem(IFolderLookup SinletonData)
        {
            bool result = true;
            string errMsg = string.Empty;

            try
            {
                this.StartedTime = DateTime.Now;

                this.strOperation = Pelvera.SPListM.Updating.Resources.RS_UpdatingFolder;
                this.strInformation = SinletonData.FileName;
                this.OnLogMessage(SinletonData);
                SinletonData.ResetStatus();
                result = SinletonData.Apply();
            }
            catch (Exception ex)
            {
                errMsg = ex.Message;
                result = false;
            }
            finally
            {
                if (!result)
                {
                    this.ResultCode = -800;
                    this.strResult = Resources.RS_UpdateResult_FolderFailed;
                    this.strMessage = errMsg;
                }
                else
                {
                    this.FoldersUpdated++;
                    this.strMessage = "";
                    // Only reached on success, so a failed root-folder update gets the generic
                    // folder-failed result.
                    if (SinletonData.Equals(ValidationHelper.RootFolder()))
                    {
                        this.strResult = Resources.RS_UpdateResult_RootFolderUpdated;
                    }
                    else
                    {
                        this.strResult = Resources.RS_UpdateResult_FolderUpdated;
                    }
                }
            }
            // Called after both success and failure, so the status fields from the finally block
            // are already set when it runs.
            this.RefreshStatus();
            return result;
        }
        #endregion


        #region Interfaces

        /// <summary>
        /// Decides whether a mapped column is the configured reference column and should therefore
        /// be skipped when values are written. The name match is case-insensitive under the
        /// invariant culture. For a match, CreateNew gives false (the column is written),
        /// UpdateOrCreate gives true only when the item already exists, and UpdateAll or any other
        /// option gives true. A null reference, a non-match or an exception gives false. Example:
        /// ReferenceColumn "ID", SourceColumn "id", UpdateOrCreate and a missing item give false,
        /// so the column is written.
        /// </summary>
        private bool IsReferenceColumn(ILookup SinletonData, ColumnReference columnRef)
        {
            try
            {
                if (columnRef != null 
                    && String.Compare(this.dsConfiguration.Metadata.ReferenceColumn, columnRef.SourceColumn(), true, System.Globalization.CultureInfo.InvariantCulture) == 0)
                {
                    switch (this.UpdateOption)
                    {
                        case ItemActionOptions.CreateNew:
                            return false;
                        case ItemActionOptions.UpdateOrCreate:
                            return SinletonData.ItemExists();
                        case ItemActionOptions.UpdateAll:
                        default:
                            return true;
                    }
                }
            }
            catch(Exception ex)
            {
                EventLoggers.Instance.WriteToLog(Resources.RS_ItemActionProcess_LookupOption_Title, Resources.RS_ItemActionMessage_Exception_LookupOption_IdentifyReferenceColumn, ex.Message);
            }
            return false;
        }

        /// <summary>
        /// File counterpart with the same decision table; in the UpdateOrCreate case it asks the
        /// file lookup whether the item exists.
        /// </summary>
        private bool IsReferenceColumn(IFileLookup SinletonData, ColumnReference columnRef)
        {
            try
            {
                if (columnRef != null 
                    && String.Compare(this.dsConfiguration.Metadata.ReferenceColumn, columnRef.SourceColumn(), true, System.Globalization.CultureInfo.InvariantCulture) == 0)
                {
                    switch (this.UpdateOption)
                    {
                        case ItemActionOptions.CreateNew:
                            return false;
                        case ItemActionOptions.UpdateOrCreate:
                            return SinletonData.ItemExists();
                        case ItemActionOptions.UpdateAll:
                        default:
                            return true;
                    }
                }
            }
            catch(Exception ex)
            {
                EventLoggers.Instance.WriteToLog(Resources.RS_ItemActionProcess_LookupOption_Title, Resources.RS_ItemActionMessage_Exception_LookupOption_IdentifyReferenceColumn, ex.Message);
            }
            return false;
        }

        /// <summary>
        /// Writes one data row's mapped item columns into the lookup. It returns the log text that
        /// LogColumnUpdate gathers into results, or an empty string when nothing was logged.
        /// hasErrors is raised by LogColumnUpdate through ref. Lookup validation is turned off for
        /// the loop and turned back on in finally, even when the loop throws.
        /// </summary>
        private string UpdateRowColumns(ILookup SinletonData, DataRow row, out bool hasErrors)
        {
            StringBuilder results = new StringBuilder();
            hasErrors = false;
            // Ensures each ColumnReference is written at most once per row. Contains uses the
            // reference type's Equals, so when two data columns map to equal references, only the
            // first column's value is used.
            List<ColumnReference> processedColumns = new List<ColumnReference>();
            ColumnReference columnRef;
            string value, lookupValue, errLog;

            try
            {
                ValidationHelper.EnableLookupValidation(false);
                foreach (DataColumn column in this.ColumnMapping.ItemColumns)
                {
                    columnRef = null;
                    // Any exception while handling one column is logged, and the loop moves on.
                    // That column adds nothing to results and does not raise hasErrors.
                    try
                    {
                        columnRef = this.ColumnMapping.References[column];
                        // A column is skipped when it has no reference, when its source or
                        // destination name matches one of the excluded resource names
                        // (case-insensitive, invariant culture), when its reference was already
                        // handled, or when IsReferenceColumn says it identifies the item.
                        if (columnRef == null
                            || String.Compare(Resources.RS_ExcludedSourceColumn1, columnRef.SourceColumn(), true, CultureInfo.InvariantCulture) == 0
                            || String.Compare(Resources.RS_ExcludedSourceColumn2, columnRef.SourceColumn(), true, CultureInfo.InvariantCulture) == 0
                            || String.Compare(Resources.RS_ExcludedDestinationColumn1, columnRef.DestinationColumn(), true, CultureInfo.InvariantCulture) == 0
                            || String.Compare(Resources.RS_ExcludedDestinationColumn2, columnRef.DestinationColumn(), true, CultureInfo.InvariantCulture) == 0
                            || String.Compare(Resources.RS_ExcludedDestinationColumn3, columnRef.DestinationColumn(), true, CultureInfo.InvariantCulture) == 0
                            || String.Compare(Resources.RS_ExcludedDestinationColumn4, columnRef.DestinationColumn(), true, CultureInfo.InvariantCulture) == 0
                            || String.Compare(Resources.RS_ExcludedDestinationColumn5, columnRef.DestinationColumn(), true, CultureInfo.InvariantCulture) == 0
                            || String.Compare(Resources.RS_ExcludedDestinationColumn6, columnRef.DestinationColumn(), true, CultureInfo.InvariantCulture) == 0
                            || String.Compare(Resources.RS_ExcludedDestinationColumn7, columnRef.DestinationColumn(), true, CultureInfo.InvariantCulture) == 0
                            || String.Compare(Resources.RS_ExcludedDestinationColumn8, columnRef.DestinationColumn(), true, CultureInfo.InvariantCulture) == 0
                            || String.Compare(Resources.RS_ExcludedDestinationColumn9, columnRef.DestinationColumn(), true, CultureInfo.InvariantCulture) == 0
                            || processedColumns.Contains(columnRef)
                            || IsReferenceColumn(SinletonData, columnRef))
                        {
                            continue;
                        }

                        // The reference is recorded before OnUpdateRow runs, so a column whose
                        // update throws still counts as processed and a later duplicate is not
                        // retried.
                        processedColumns.Add(columnRef);
                        // A DBNull cell becomes an empty string through ToString, so missing
                        // values are passed on as empty values.
                        value = row[column.ColumnName].ToString();
                        lookupValue = string.Empty;
                        // The returned text is the preparation error for this column; an empty
                        // string means the value was accepted.
                        errLog = OnUpdateRow(SinletonData, columnRef, value, out lookupValue);
                        this.LogColumnUpdate(columnRef, value, lookupValue, errLog, results, ref hasErrors);
                    }
                    catch (Exception ex)
                    {
                        EventLoggers.Instance.WriteToLog(Resources.RS_ItemActionProcess_ColumnValues_Title, Resources.RS_ItemActionMessage_Exception_PrepareColumnValues, ex.Message);
                    }
                }

                if (results.Length == 0)
                {
                    return string.Empty;
                }
                return results.ToString();
            }
            catch (Exception ex)
            {
                EventLoggers.Instance.WriteToLog(Resources.RS_ItemActionProcess_ColumnValues_Title, Resources.RS_ItemActionMessage_Exception_PrepareColumnValues, ex.Message);
            }
            finally
            {
                ValidationHelper.EnableLookupValidation(true);
            }
            // Reached only after an outer exception. The caller then gets an empty string, and
            // hasErrors keeps whatever value it had at that point.
            return string.Empty;
        }

        /// <summary>
        /// File counterpart. isFileLevel selects FileLevelColumns or ItemColumns, and filtering,
        /// deduplication and logging match the item variant. Lookup validation stays on here, both
        /// at the start and in finally, unlike the item variant.
        /// </summary>
        private string UpdateRowColumns(IFileLookup SinletonData, DataRow row, out bool hasErrors, bool isFileLevel)
        {
            StringBuilder results = new StringBuilder();
            hasErrors = false;
            ColumnReference columnRef = null;
            List<ColumnReference> processedColumns = new List<ColumnReference>();
            List<DataColumn> columns;
            string value, lookupValue, errLog;

            try
            {
                ValidationHelper.EnableLookupValidation(true);
                // RequiresPostUpdate is per-row state shared with the file OnUpdateRow, which sets
                // it for fixed-value columns, and UpdateItems(IFileLookup), which reads it.
                // Clearing it here keeps a previous row's fixed-value column from forcing a
                // post-update for this row, so this method has to run before the file update.
                this.RequiresPostUpdate = false;
                columns = null;
                if (isFileLevel)
                {
                    columns = this.ColumnMapping.FileLevelColumns;
                }
                else
                {
                    columns = this.ColumnMapping.ItemColumns;
                }

                foreach (DataColumn column in columns)
                {
                    try
                    {
                        // columnRef is declared outside the loop but is reassigned at the start of
                        // every iteration before use.
                        columnRef = this.ColumnMapping.References[column];
                        if (columnRef == null
                            || String.Compare(Resources.RS_ExcludedSourceColumn1, columnRef.SourceColumn(), true, CultureInfo.InvariantCulture) == 0
                            || String.Compare(Resources.RS_ExcludedSourceColumn2, columnRef.SourceColumn(), true, CultureInfo.InvariantCulture) == 0
                            || String.Compare(Resources.RS_ExcludedDestinationColumn1, columnRef.DestinationColumn(), true, CultureInfo.InvariantCulture) == 0
                            || String.Compare(Resources.RS_ExcludedDestinationColumn2, columnRef.DestinationColumn(), true, CultureInfo.InvariantCulture) == 0
                            || String.Compare(Resources.RS_ExcludedDestinationColumn3, columnRef.DestinationColumn(), true, CultureInfo.InvariantCulture) == 0
                            || String.Compare(Resources.RS_ExcludedDestinationColumn4, columnRef.DestinationColumn(), true, CultureInfo.InvariantCulture) == 0
                            || String.Compare(Resources.RS_ExcludedDestinationColumn5, columnRef.DestinationColumn(), true, CultureInfo.InvariantCulture) == 0
                            || String.Compare(Resources.RS_ExcludedDestinationColumn6, columnRef.DestinationColumn(), true, CultureInfo.InvariantCulture) == 0
                            || String.Compare(Resources.RS_ExcludedDestinationColumn7, columnRef.DestinationColumn(), true, CultureInfo.InvariantCulture) == 0
                            || String.Compare(Resources.RS_ExcludedDestinationColumn8, columnRef.DestinationColumn(), true, CultureInfo.InvariantCulture) == 0
                            || String.Compare(Resources.RS_ExcludedDestinationColumn9, columnRef.DestinationColumn(), true, CultureInfo.InvariantCulture) == 0
                            || processedColumns.Contains(columnRef)
                            || IsReferenceColumn(SinletonData, columnRef))
                        {
                            continue;
                        }

                        // As in the item variant, the reference is marked processed before its
                        // value is prepared.
                        processedColumns.Add(columnRef);
                        value = row[column.ColumnName].ToString();
                        lookupValue = string.Empty;
                        errLog = OnUpdateRow(SinletonData, columnRef, value, out lookupValue);
                        this.LogColumnUpdate(columnRef, value, lookupValue, errLog, results, ref hasErrors);
                    }
                    catch (Exception ex)
                    {
                        EventLoggers.Instance.WriteToLog(Resources.RS_ItemActionProcess_ColumnValues_Title, Resources.RS_ItemActionMessage_Exception_PrepareColumnValues, ex.Message);
                    }
                }

                if (results.Length == 0)
                {
                    return string.Empty;
                }
                return results.ToString();
            }
            catch (Exception ex)
            {
                EventLoggers.Instance.WriteToLog(Resources.RS_ItemActionProcess_ColumnValues_Title, Resources.RS_ItemActionMessage_Exception_PrepareColumnValues, ex.Message);
            }
            finally
            {
                ValidationHelper.EnableLookupValidation(true);
            }
            return string.Empty;
        }

        /// <summary>
        /// Sends a column value to the OnUpdateRow overload for the interface that the lookup
        /// object implements. A type that matches none of them leaves lookupValue null.
        /// </summary>
        private void UpdateColumnValue(LookupBase SinletonData, ColumnReference columnRef, string value, out string lookupValue)
        {
            lookupValue = null;
            try
            {
                // The checks run in the order ILookup, IFolderLookup, IFileLookup, so an object
                // implementing several of them goes to the first matching overload. The error text
                // returned by OnUpdateRow is not kept, and only the lookup value comes back.
                if (SinletonData is ILookup)
                {
                    ILookup itemLookup = SinletonData as ILookup;
                    OnUpdateRow(itemLookup, columnRef, value, out lookupValue);
                }
                else if (SinletonData is IFolderLookup)
                {
                    IFolderLookup folderLookup = SinletonData as IFolderLookup;
                    OnUpdateRow(folderLookup, columnRef, value, out lookupValue);
                }
                else if (SinletonData is IFileLookup)
                {
                    IFileLookup fileLookup = SinletonData as IFileLookup;
                    OnUpdateRow(fileLookup, columnRef, value, out lookupValue);
                }
            }
            catch (Exception ex)
            {
                EventLoggers.Instance.WriteToLog(Resources.RS_UpdateItems, Resources.RS_ItemActionMessage_Exception_UpdateColumnValue, ex.Message);
            }
        }

        /// <summary>
        /// Prepares one column value for a list item and returns error text, which is empty on
        /// success. A fixed-value column is handed to FixedValueUpateData, and no metadata is
        /// recorded here. A file-data column uses GetMetadataUpdateValue, appends RS_LookupError to
        /// any error, and builds metadata from RS_LookupMetaData plus the lookup value. Any other
        /// type lets the column reference's BeforeUpdate fill lookupValue and strMetaData by ref.
        /// The last two cases store the metadata against the destination column. An exception's
        /// message becomes the returned error.
        /// </summary>
        private string OnUpdateRow(ILookup SinletonData, ColumnReference columnRef, string value, out string lookupValue)
        {
            String strMetaData = String.Empty;
            String returnValue = String.Empty;
            lookupValue = String.Empty;

            try
            {
                // The type is matched exactly against the resource value, unlike the
                // case-insensitive column-name checks in UpdateRowColumns.
                if (columnRef.MetadataType() == Resources.RS_Lookup_FixedValue)
                {
                    returnValue = FixedValueUpateData(SinletonData, columnRef, value, out lookupValue);
                }
                else
                {
                    if (columnRef.MetadataType() == Resources.RS_Lookup_FileData)
                    {
                        returnValue = GetMetadataUpdateValue(value, out lookupValue);
                        if (!String.IsNullOrEmpty(returnValue))
                        {
                            returnValue +=  Resources.RS_LookupError;
                        }
                        // Metadata is built even when GetMetadataUpdateValue reported an error, so
                        // the possibly empty lookup value is still recorded.
                        strMetaData = Resources.RS_LookupMetaData + lookupValue;
                    }
                    else
                    {
                        returnValue = columnRef.BeforeUpdate(value, ref lookupValue, ref strMetaData);
                    }
                    SinletonData.AddColumnMetadataLookup(columnRef.DestinationColumn(), strMetaData);
                }
            }
            catch (Exception ex)
            {
                returnValue = ex.Message;
                EventLoggers.Instance.WriteToLog(Resources.RS_UpdateItems, Resources.RS_ItemActionMessage_Exception_LookupOption_GetColumnMetadata, ex.Message);
            }
            return returnValue;
        }

        /// <summary>
        /// Folder counterpart of the item logic. It appends RS_LookupItemError to file-data errors
        /// and logs exceptions under the folder metadata message.
        /// </summary>
        private string OnUpdateRow(IFolderLookup SinletonData, ColumnReference columnRef, string value, out string lookupValue)
        {
            String strMetaData = String.Empty;
            String returnValue = String.Empty;
            lookupValue = String.Empty;

            try
            {
                if (columnRef.MetadataType() == Resources.RS_Lookup_FixedValue)
                {
                    returnValue = FixedValueUpateData(SinletonData, columnRef, value, out lookupValue);
                }
                else
                {
                    if (columnRef.MetadataType() == Resources.RS_Lookup_FileData)
                    {
                        returnValue = GetMetadataUpdateValue(value, out lookupValue);
                        if (!String.IsNullOrEmpty(returnValue))
                        {
                            returnValue += Resources.RS_LookupItemError;
                        }
                        strMetaData = Resources.RS_LookupMetaData + lookupValue;
                    }
                    else
                    {
                        returnValue = columnRef.BeforeUpdate(value, ref lookupValue, ref strMetaData);
                    }
                    SinletonData.AddColumnMetadataLookup(columnRef.DestinationColumn(), strMetaData);
                }
            }
            catch (Exception ex)
            {
                returnValue = ex.Message;
                EventLoggers.Instance.WriteToLog(Resources.RS_UpdateItems, Resources.RS_ItemActionMessage_Exception_LookupOption_GetFolderColumnMetadata, ex.Message);
            }
            return returnValue;
        }

        /// <summary>
        /// File counterpart. A fixed-value column also sets RequiresPostUpdate, which makes
        /// UpdateItems(IFileLookup) call OnUpdate and then write again through
        /// FileUpdater.UpdateItem.
        /// </summary>
        private string OnUpdateRow(IFileLookup SinletonData, ColumnReference columnRef, string value, out string lookupValue)
        {
            String strMetaData = String.Empty;
            String returnValue = String.Empty;
            lookupValue = String.Empty;

            try
            {
                if (columnRef.MetadataType() == Resources.RS_Lookup_FixedValue)
                {
                    // The flag is set before FixedValueUpateData runs, so it stays set even if
                    // that call throws or reports an error.
                    this.RequiresPostUpdate = true;
                    returnValue = FixedValueUpateData(SinletonData, columnRef, value, out lookupValue);
                }
                else
                {
                    if (columnRef.MetadataType() == Resources.RS_Lookup_FileData)
                    {
                        returnValue = GetMetadataUpdateValue(value, out lookupValue);
                        if (!String.IsNullOrEmpty(returnValue))
                        {
                            returnValue += Resources.RS_LookupItemError;
                        }
                        strMetaData = Resources.RS_LookupMetaData + lookupValue;
                    }
                    else
                    {
                        returnValue = columnRef.BeforeUpdate(value, ref lookupValue, ref strMetaData);
                    }
                    SinletonData.AddColumnMetadataLookup(columnRef.DestinationColumn(), lookupValue);
                }
            }
            catch (Exception ex)
            {
                returnValue = ex.Message;
                EventLoggers.Instance.WriteToLog(Resources.RS_UpdateItems, Resources.RS_ItemActionMessage_Exception_LookupOption_GetFileColumnMetadata, ex.Message);
            }
            return returnValue;
        }

        /// <summary>
        /// Sets CreatedDate, ModifiedDate or LastVersionModified from configuration.
        /// ValidateSystemColumns(true) runs first, and a non-empty result is appended to
        /// SystemDateErrors and ends the method without touching any date. Each date is handled
        /// only when its import flag is set, and its option chooses the source: None clears it to
        /// DateTime.MinValue, UseSpecifiedValue parses the configured text with the current
        /// culture, and MetadataFileColumn reads the named column of MetadataRow. Parse failures do
        /// not throw; they reset the date to MinValue and append a message.
        /// </summary>
        private void PrepareSystemDates(ILookup SinletonData)
        {
            string errLog = "";
            string createdValue, createdError, dateFormat, modifiedValue, modifiedError, modifiedFormat, versionValue;

            errLog = this.ValidateSystemColumns(true);
            if (errLog != "")
            {
                this.SystemDateErrors = this.AppendMessage(this.SystemDateErrors, errLog);
                // HasSystemDateErrors is ORed with its previous value, so within this method it
                // never goes back to false once set.
                this.HasSystemDateErrors = this.HasSystemDateErrors || this.SystemDateErrors != string.Empty;
                return;
            }

            if (this.dsConfiguration.Metadata.ImportFileCreatedDate)
            {
                createdValue = "";
                createdError = "";
                switch (this.dsConfiguration.Metadata.FileCreatedDateOptions)
                {
                    case SystemDateUpdateOptions.None:
                        // DateTime.MinValue stands for no date. Each branch assigns it first, so a
                        // failed parse or a missing row does not leave an earlier value in place.
                        this.CreatedDate = DateTime.MinValue;
                        break;
                    case SystemDateUpdateOptions.UseSpecifiedValue:
                        this.CreatedDate = DateTime.MinValue;
                        try
                        {
                            // The configured text is parsed with the current culture, so the same
                            // text can give different dates, or fail, under different regional
                            // settings.
                            this.CreatedDate = DateTime.Parse(this.dsConfiguration.Metadata.FileCreatedDate, CultureInfo.CurrentCulture);
                        }
                        catch (Exception ex)
                        {
                            createdError = Resources.RS_DateError_Prefix + ex.Message + Resources.RS_DateError_Value + this.dsConfiguration.Metadata.FileCreatedDate + Resources.RS_DateError_Suffix;
                            this.CreatedDate = DateTime.MinValue;
                            this.SystemDateErrors = this.AppendMessage(this.SystemDateErrors, createdError);
                            this.HasSystemDateErrors = this.HasSystemDateErrors || this.SystemDateErrors != string.Empty;
                        }
                        break;
                    case SystemDateUpdateOptions.MetadataFileColumn:
                        this.CreatedDate = DateTime.MinValue;
                        // With a null MetadataRow, CreatedDate stays MinValue and no error is
                        // recorded.
                        if (this.MetadataRow != null)
                        {
                            createdValue = this.MetadataRow[this.dsConfiguration.Metadata.FileCreatedDate].ToString();
                            // The format joins DateFormat and TimeFormat with RS_Separator and is
                            // trimmed before both the empty check and ParseExact. With
                            // "yyyy-MM-dd", "HH:mm" and a one-space separator it becomes
                            // "yyyy-MM-dd HH:mm", and the cell must match it exactly. If trimming
                            // leaves nothing, a culture-aware Parse is used instead. ParseExact
                            // uses the invariant culture, while Parse uses the current culture.
                            dateFormat = this.dsConfiguration.Lookup.DateFormat + Resources.RS_Separator + this.dsConfiguration.Lookup.TimeFormat;
                            try
                            {
                                if (dateFormat.Trim() == "")
                                {
                                    this.CreatedDate = DateTime.Parse(createdValue, CultureInfo.CurrentCulture);
                                }
                                else
                                {
                                    this.CreatedDate = DateTime.ParseExact(createdValue, dateFormat.Trim(), CultureInfo.InvariantCulture);
                                }
                            }
                            catch (Exception ex)
                            {
                                // The message names the configured column and includes the
                                // exception text and the raw cell value, passed through
                                // StringHelper.ToLogString.
                                createdError = Resources.RS_DateColumnError_Prefix + this.dsConfiguration.Metadata.FileCreatedDate + Resources.RS_DateColumnError_Separator + ex.Message + Resources.RS_Separator + StringHelper.ToLogString(createdValue);
                                this.CreatedDate = DateTime.MinValue;
                                this.SystemDateErrors = this.AppendMessage(this.SystemDateErrors, createdError);
                                this.HasSystemDateErrors = this.HasSystemDateErrors || this.SystemDateErrors != string.Empty;
                            }
                        }
                        break;
                }
            }

            if (this.dsConfiguration.Metadata.ImportFileModifiedDate)
            {
                modifiedValue = "";
                modifiedError = "";
                switch (this.dsConfiguration.Metadata.FileModifiedDateOptions)
                {
                    // SharePointColumn leaves ModifiedDate unchanged, whereas None clears it to
                    // MinValue.
                    case SystemDateUpdateOptions.SharePointColumn:
                        break;
                    case SystemDateUpdateOptions.None:
                        this.ModifiedDate = DateTime.MinValue;
                        break;
                    case SystemDateUpdateOptions.UseSpecifiedValue:
                        this.ModifiedDate = DateTime.MinValue;
                        try
                        {
                            this.ModifiedDate = DateTime.Parse(this.dsConfiguration.Metadata.FileModifiedDate, CultureInfo.CurrentCulture);
                        }
                        catch (Exception ex)
                        {
                            modifiedError = Resources.RS_DateError_Prefix + ex.Message + Resources.RS_DateError_Value + this.dsConfiguration.Metadata.FileModifiedDate + Resources.RS_DateError_Suffix;
                            this.ModifiedDate = DateTime.MinValue;
                            this.SystemDateErrors = this.AppendMessage(this.SystemDateErrors, modifiedError);
                            this.HasSystemDateErrors = this.HasSystemDateErrors || this.SystemDateErrors != string.Empty;
                        }
                        break;
                    case SystemDateUpdateOptions.MetadataFileColumn:
                        this.ModifiedDate = DateTime.MinValue;
                        if (this.MetadataRow != null)
                        {
                            // Same source handling as the created date: a null MetadataRow leaves
                            // ModifiedDate at MinValue without an error.
                            modifiedValue = this.MetadataRow[this.dsConfiguration.Metadata.FileModifiedDate].ToString();
                            modifiedFormat = this.dsConfiguration.Lookup.DateFormat + Resources.RS_Separator + this.dsConfiguration.Lookup.TimeFormat;
                            try
                            {
                                if (modifiedFormat.Trim() == "")
                                {
                                    this.ModifiedDate = DateTime.Parse(modifiedValue, CultureInfo.CurrentCulture);
                                }
                                else
                                {
                                    this.ModifiedDate = DateTime.ParseExact(modifiedValue, modifiedFormat.Trim(), CultureInfo.InvariantCulture);
                                }
                            }
                            catch (Exception ex)
                            {
                                modifiedError = Resources.RS_DateColumnError_Prefix + this.dsConfiguration.Metadata.FileModifiedDate + Resources.RS_DateColumnError_Separator + ex.Message + Resources.RS_Separator + StringHelper.ToLogString(modifiedValue);
                                this.ModifiedDate = DateTime.MinValue;
                                this.SystemDateErrors = this.AppendMessage(this.SystemDateErrors, modifiedError);
                                this.HasSystemDateErrors = this.HasSystemDateErrors || this.SystemDateErrors != string.Empty;
                            }
                        }
                        break;
                    // This option reads the item's last-version value into LastVersionModified and
                    // leaves ModifiedDate alone unless the read throws, in which case ModifiedDate
                    // is cleared to MinValue.
                    case SystemDateUpdateOptions.UseValueInLastVersion:
                        versionValue = "";
                        try
                        {
                            this.LastVersionModified = SinletonData.GetLastVersionModified();
                        }
                        catch (Exception ex)
                        {
                            modifiedError = Resources.RS_DateError_Prefix + ex.Message + Resources.RS_DateError_Value + versionValue + Resources.RS_DateError_Suffix;
                            this.ModifiedDate = DateTime.MinValue;
                        }
                        break;
                    default:
                        break;
                }
            }
        }

        #endregion
    }
}
