using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Data;
using System.IO;
using App.SharePoint.Sync;
using App.VersionHistory;
using Pelvera.Office.SharePoint.Remoting.RequestManagement;
using Pelvera.SPListM.Updating.Model;
using Pelvera.SPListM.Updating.SPListMListManagement;

namespace Pelvera.SPListM.Updating
{
    /// <summary>
    /// The engine's state and the steps its other halves call: reading the metadata and batch
    /// files, the action and metadata of each item, and the update of folders, files and list
    /// items. Each item ends with one record (WriteRecord): status recordStatus, text recordText, details recordDetails.
    /// </summary>
    public partial class j8osm
    {
        internal __n0b908ba614f01a12a4faf90b.mjAlQ C2TRfZ;
        internal string TBRI1Z, cy, dg, dh, dx, eh, DHnxq, Z4Pz7Z, el, em, en, aAgrYZ, VVec4Z, u0tZSZ, rRgYy;
        internal string eKgRG, fk, y0wycZ, BVbw8, fl, t8jNQZ, fn, fo, BP2AZ, PjDBl, fi, fj, fp, fq, fr, Lg3ShZ, fs, ft;
        internal bool du, ep, nZeH5, er, ev;
        internal DateTime YU5yFZ, l1yHZ, ez, fa, qPBhn, fb, fc, fd;
        /// <summary>The item's created and modified dates, its author, editor, content type, version, content type id, name and path, for the rule table.</summary>
        internal DateTime KUZEz, fe;
        internal string ff, Rvpqe, fh, WEw05, fg, qnBPAZ, AXP7rZ;
        /// <summary>The state of the metadata file (metadataFileState) and of the batch file (batchFileState): c.s.sm() when valid, else the reason.</summary>
        internal string metadataFileState, batchFileState;
        /// <summary>Rule texts (ruleDisplayText), update and delete rule filters (updateRuleFilter, deleteRuleFilter) of the rule table ruleTable and its current row currentRuleRow.</summary>
        internal string ruleDisplayText, updateRuleFilter, deleteRuleFilter;
        internal DataTable ruleTable;
        internal DataRow currentRuleRow;
        internal bool fy, ZISES, umLokZ;
        /// <summary>The item's action.</summary>
        internal ItemActionOptions itemAction;
        /// <summary>Attachment paths (attachmentPaths), new name (newItemName), check-in comment (checkInComment) of the item.</summary>
        internal string attachmentPaths, newItemName, checkInComment;
        internal SPContentApprovalStatusType fw;
        internal string fx, itg8QZ, mappingMessage, fu;
        /// <summary>The item's record: operation, url, time, status, text and details.</summary>
        internal string recordOperation, recordUrl, recordText, recordDetails, itemId, entryUrl;
        internal DateTime recordTime;
        internal int recordStatus;
        /// <summary>Per item: rule passed (rulePassed), values missing (valuesMissing), row found (metadataRowFound), label to record (ubryP), criteria (eu), name too long (nameTooLong).</summary>
        internal bool rulePassed, valuesMissing, metadataRowFound, ubryP, eu, ef, ex, nameTooLong;
        internal DataRow metadataRow;
        /// <summary>The metadata rows (metadataRows) and the batch rows (batchRows).</summary>
        internal DataTable metadataRows, batchRows;
        internal List<DataColumn> metadataColumnsList = new List<DataColumn>();
        internal eVnf1Z eb;
        /// <summary>Names of the list's required fields.</summary>
        internal StringCollection requiredFields;
        internal Dictionary<string, SPGlobalAudience> dv;
        internal Dictionary<string, j8osm.LobSystemInfo> dw;
        /// <summary>Attachments go through the service (it answered Verify).</summary>
        internal bool arc;
        /// <summary>Counters: items tried, skipped, updated, deleted; size updated; progress.</summary>
        internal int itemsTried, itemsSkipped, itemsUpdated, dk, dq, progressPercent;
        internal double sizeUpdated, currentItemSize;
        /// <summary>The list row (folder entry) of the item being processed, or the folder; its XmlRequest holds the values.</summary>
        internal RemoteObject currentEntry;

        /// <summary>
        /// The rule table: the item's own properties; ReadRunSettings adds a column per editable field.
        /// </summary>
        internal void CreateRuleTable()
        {
            ruleTable = new DataTable();
            foreach (string column in new string[] { c.s.ss(), c.s.st(), c.s.sv(), c.s.sw(), c.s.sx(), c.s.sy(), c.s.sz(), c.s.ta(), c.s.tb(), c.s.tc(), c.s.td() })
            {
                ruleTable.Columns.Add(column, typeof(string));
            }
            ruleTable.Columns.Add(c.s.su(), typeof(double));
        }

        internal void gm()
        {
            itemsTried = itemsSkipped = itemsUpdated = dk = dq = 0;
            sizeUpdated = 0;
            ef = false;
        }

        /// <summary>
        /// Takes the run's settings: default action, rules, required fields, the field columns of
        /// the rule table and whether attachments go through the service.
        /// </summary>
        internal void ReadRunSettings()
        {
            itemAction = taskSettings.Metadata.ItemAction;
            fy = taskSettings.UpdateRuleSettings.ApplyImportCondition;
            ZISES = taskSettings.DeleteRuleSettings.ApplyImportCondition;
            updateRuleFilter = JoinRules(taskSettings.metadataRules.ConvertAll(rule => rule.InternalRule));
            deleteRuleFilter = JoinRules(taskSettings.deleteRules.ConvertAll(rule => rule.InternalRule));
            ruleDisplayText = string.Join("; ", taskSettings.metadataRules.ConvertAll(rule => rule.DisplayRule).ToArray());
            umLokZ = updateRuleFilter != string.Empty || deleteRuleFilter != string.Empty;
            arc = productService != null && productService.HasPermission;
            requiredFields = new StringCollection();
            foreach (SharePointField field in targetList.Fields)
            {
                if (field.Required)
                {
                    requiredFields.Add(field.InternalName);
                }
                if (field.IsEditable && field.InternalName != c.s.sf() && !ruleTable.Columns.Contains(field.InternalName + c.s.sh()))
                {
                    ruleTable.Columns.Add(field.InternalName + c.s.sh(), field.Type == c.s.sg() ? typeof(DateTime) : field.Type == c.s.si() ? typeof(int) : field.Type == c.s.sj() ? typeof(double) : typeof(string));
                }
            }
        }

        /// <summary>
        /// All rules must hold: "(rule 1) AND (rule 2)".
        /// </summary>
        internal static string JoinRules(List<string> rules)
        {
            rules.RemoveAll(string.IsNullOrEmpty);
            return rules.Count == 0 ? string.Empty : "(" + string.Join(") AND (", rules.ToArray()) + ")";
        }

        /// <summary>
        /// Logs the run's mode and the state of its metadata and batch files.
        /// </summary>
        internal void LogFileStates()
        {
            Logging.LogManager.GetInstance().WriteToLog(GetType().FullName, "gn", taskInputMode, metadataFileState, batchFileState);
        }

        /// <summary>
        /// Maps the metadata columns to the list's fields and loads the audiences once.
        /// </summary>
        internal void go()
        {
            if (eb != null)
            {
                eb.Dispose();
            }
            eb = new eVnf1Z(targetList, taskSettings, metadataColumnsList, siteUrl, targetList.Name);
            if (dv == null)
            {
                gu();
            }
        }

        /// <summary>
        /// Reads the whole metadata file (ReadMetadataFile) as metadataRows and picks its metadata columns.
        /// </summary>
        internal void ReadMetadataFile()
        {
            try
            {
                taskSettings.Lookup.Read(taskSettings.Lookup.MetadataFile, taskSettings.Lookup.MetadataSheet);
                metadataFileState = c.s.sm();
                metadataRows = taskSettings.Lookup.DataSource;
                SelectMetadataColumns(metadataRows);
            }
            catch (Exception exception)
            {
                metadataFileState = exception.Message.Trim();
                Logging.LogManager.GetInstance().WriteToLog(GetType().FullName, "hi", taskSettings.Lookup.MetadataFile, exception.Message);
            }
        }

        /// <summary>
        /// The metadata file is also the batch file: read a page at a time, rows counts its rows.
        /// </summary>
        internal void ReadMetadataAsBatchFile(out long rows)
        {
            rows = 0;
            taskSettings.Paginate = true;
            try
            {
                taskSettings.Lookup.Read(taskSettings.Lookup.MetadataFile, taskSettings.Lookup.MetadataSheet, out rows);
                metadataFileState = c.s.sm();
                batchFileState = c.s.sm();
                metadataRows = taskSettings.Lookup.DataSource;
                SelectMetadataColumns(metadataRows);
            }
            catch (Exception exception)
            {
                metadataFileState = exception.Message.Trim();
                Logging.LogManager.GetInstance().WriteToLog(GetType().FullName, "hj", taskSettings.Lookup.MetadataFile, exception.Message);
            }
        }

        /// <summary>
        /// The metadata columns: all, the selected ones (those the file has), or all but the
        /// ignored ones.
        /// </summary>
        internal void SelectMetadataColumns(DataTable table)
        {
            metadataColumnsList = new List<DataColumn>();
            foreach (DataColumn column in table.Columns)
            {
                bool selected = taskSettings.Lookup.Columns.Contains(column.ColumnName);
                if (taskSettings.Lookup.MetadataOption == MetadataOptions.ImportAll
                    || (taskSettings.Lookup.MetadataOption == MetadataOptions.ImportSelected && selected)
                    || (taskSettings.Lookup.MetadataOption == MetadataOptions.IgnoreSelected && !taskSettings.Metadata.Columns.Contains(column.ColumnName)))
                {
                    metadataColumnsList.Add(column);
                }
            }
        }

        /// <summary>
        /// No metadata file: the columns are those of the task's folder and file metadata.
        /// </summary>
        internal void n7MJd()
        {
            DataTable table = new DataTable();
            foreach (FolderMetadata metadata in taskSettings.FolderMetadataColumns)
            {
                if (!table.Columns.Contains(metadata.ColumnName))
                {
                    table.Columns.Add(metadata.ColumnName);
                }
            }
            foreach (FileMetadata metadata in taskSettings.FileMetadataColumns)
            {
                if (!table.Columns.Contains(metadata.ColumnName))
                {
                    table.Columns.Add(metadata.ColumnName);
                }
            }
            metadataColumnsList = new List<DataColumn>();
            foreach (DataColumn column in table.Columns)
            {
                metadataColumnsList.Add(column);
            }
        }

        /// <summary>
        /// Checks a batch file other than the metadata file: batchFileState holds c.s.sm() when it has rows,
        /// else the reason; its rows are batchRows.
        /// </summary>
        internal void W1Lgh()
        {
            if (taskSettings.BatchOptions.BatchFileName == "" || taskSettings.IsBatchFileUsedAsLookupFile)
            {
                return;
            }
            try
            {
                batchFileState = taskSettings.UpdateItems.BatchValidation(taskSettings.BatchOptions.BatchFileName, taskSettings.BatchOptions.BatchSheetName, out batchRows) ? c.s.sm() : c.s.sn();
            }
            catch (Exception exception)
            {
                batchFileState = exception.Message.Trim();
                Logging.LogManager.GetInstance().WriteToLog(GetType().FullName, "W1Lgh", taskSettings.BatchOptions.BatchFileName, exception.Message);
            }
        }

        /// <summary>
        /// The action a row asks for: its action column when the task mixes actions, else the
        /// fallback. Text that names no action gives None.
        /// </summary>
        internal ItemActionOptions ActionOf(DataRow row, ItemActionOptions fallback)
        {
            string column = taskSettings.Metadata.ActionColumn;
            if (!taskSettings.Metadata.MixedActionOption || row == null || string.IsNullOrEmpty(column) || !row.Table.Columns.Contains(column) || row[column].ToString().Trim() == "")
            {
                return fallback;
            }
            ItemActionOptions action;
            if (Enum.TryParse(row[column].ToString().Trim(), true, out action) && Enum.IsDefined(typeof(ItemActionOptions), action))
            {
                return action;
            }
            return ItemActionOptions.None;
        }

        internal override void UpdateRow(DataRow row)
        {
            recordOperation = c.s.wm();
            metadataRow = row;
            currentEntry = null;
            recordUrl = row == null || !row.Table.Columns.Contains(Utils.TargetPath()) ? string.Empty : row[Utils.TargetPath()].ToString().Trim();
            recordTime = DateTime.Now;
            recordStatus = 0;
            recordText = recordDetails = string.Empty;
            ItemActionOptions action = ActionOf(row, taskSettings.Metadata.ItemAction);
            if (action == ItemActionOptions.None)
            {
                recordStatus = -7;
            }
            else if (recordUrl == string.Empty)
            {
                recordStatus = -701;
            }
            else
            {
                RemoteObjectType type = RemoteObjectType.Unknown;
                object target = targetList.ResolveRemoteObject(recordUrl, ref type);
                if (type == RemoteObjectType.Folder)
                {
                    it((RemoteObject)target, recordUrl, taskSettings.FolderOptions.UpdateWithFolderStructure, 1, taskSettings.FolderOptions.UpdateFolderItems);
                    return;
                }
                if (type == RemoteObjectType.File)
                {
                    ProcessFile((RemoteDocument)target, recordUrl, 1);
                    return;
                }
                if (type == RemoteObjectType.ListItem)
                {
                    ProcessItem((RemoteObject2)target, recordUrl, 1);
                    return;
                }
                if (targetList.BaseType != 1 && (action == ItemActionOptions.CreateNew || action == ItemActionOptions.UpdateOrCreate))
                {
                    CreateNewItem(row);
                    return;
                }
                recordStatus = -702;
            }
            WriteRecord();
            ReportProgress();
        }

        /// <summary>
        /// Its subfolders (and theirs unless only the root folder is updated), then its files or
        /// items unless only the folder structure is.
        /// </summary>
        internal override void UpdateFolder(RemoteObject folder)
        {
            gt(folder, 1, !taskSettings.FolderOptions.UpdateRootFolderOnly);
            if (taskSettings.FolderOptions.UpdateFolderStructureOnly || !canContinue)
            {
                return;
            }
            if (targetList.BaseType == 1)
            {
                requestClient.ExecuteRequest(RequestType.CollectListItemWithXmlResult, new ListItemCollector(this, folder, 1), false);
            }
            else
            {
                gr(folder, 1);
            }
        }

        /// <summary>
        /// Updates or deletes a folder; true when it was handled here (and recorded).
        /// </summary>
        internal bool it(RemoteObject folder, string relativeUrl, bool withStructure, int weight, bool processChildren)
        {
            currentEntry = folder;
            if (!canContinue || !PrepareItem(folder, folder.DisplayName, false))
            {
                return false;
            }
            itemsTried++;
            bool updated = false;
            try
            {
                if (itemAction == ItemActionOptions.Delete)
                {
                    updated = folder.Delete();
                }
                else
                {
                    updated = folder.CheckExists() && ApplyItemName(folder, newItemName);
                    SPMetadataUpdateDetails details = SystemMetadata(false);
                    if (updated && arc && details.UpdateType != SPMetadataUpdateType.UpdateNone)
                    {
                        productService.UpdateFolderMetadata(folder.FullUrl, details);
                    }
                }
                RecordResult(updated);
                AppendItemMessages();
            }
            catch (Exception exception)
            {
                recordStatus = -7;
                recordDetails = exception.Message;
            }
            finally
            {
                itemsDone += weight;
                WriteRecord();
                ReportProgress();
            }
            if (processChildren && withStructure && itemAction != ItemActionOptions.Delete)
            {
                UpdateFolder(folder);
            }
            return true;
        }

        /// <summary>
        /// Updates or deletes a file of a document library.
        /// </summary>
        internal void ProcessFile(RemoteDocument file, string url, int weight)
        {
            currentEntry = targetList.CreateFolderEntry(file.FileName, file.Path);
            if (!canContinue || !PrepareItem(currentEntry, file.FileName, true))
            {
                return;
            }
            itemsTried++;
            try
            {
                if (itemAction == ItemActionOptions.Delete)
                {
                    RunItemAction(file);
                }
                else if (valuesMissing)
                {
                    // Required values missing, or a value that can't be applied: as for a list
                    // item, nothing is written.
                    recordStatus = -10;
                    recordText = c.s.aaw();
                }
                else
                {
                    checkInComment = file.CheckInComment;
                    if (CheckExistingFile(file))
                    {
                        RecordResult(it(currentEntry.XmlRequest, out itemId, out entryUrl) && ApplyItemName(file, newItemName) && FinalizeFileItem(file));
                    }
                }
                AppendItemMessages();
            }
            catch (Exception exception)
            {
                recordStatus = -7;
                recordDetails = exception.Message;
            }
            finally
            {
                itemsDone += weight;
                WriteRecord();
                ReportProgress();
            }
        }

        /// <summary>
        /// Status 1 for a done update (consuming one evaluation unit), else -7 unless a step set
        /// another status.
        /// </summary>
        private void RecordResult(bool updated)
        {
            if (updated)
            {
                recordStatus = 1;
                itemsUpdated++;
                App.Core.EvalRestrictor.ConsumeImport();
            }
            else if (recordStatus == 0)
            {
                recordStatus = -7;
            }
        }

        /// <summary>
        /// The item's messages (mappingMessage: required columns, content type, system values) join its
        /// details, as ProcessItem does for list items.
        /// </summary>
        private void AppendItemMessages()
        {
            if (ubryP)
            {
                recordDetails = JoinMessage(recordDetails, c.s.wq() + mappingMessage);
            }
        }

        /// <summary>
        /// First gate of a list item: its row and rules (PrepareItem on the item's list row).
        /// </summary>
        private bool hy(RemoteObject2 item, string itemName, double itemSize)
        {
            currentEntry = targetList.CreateFolderEntry(item.Name, item.Path);
            return canContinue && PrepareItem(currentEntry, itemName, true);
        }

        /// <summary>
        /// Second gate: the item's size counts, and the run may go on.
        /// </summary>
        private bool ib(RemoteObject2 item, double itemSize)
        {
            currentItemSize = itemSize;
            return canContinue;
        }

        /// <summary>
        /// Saves the values mapped into the row's item: through the service (keeping or not the
        /// version, as the file options say) with its system dates and users, else through the
        /// lists service.
        /// </summary>
        private bool it(RemoteObject2 item, out string itemId, out string entryUrl)
        {
            RemoteObject2 values = currentEntry.XmlRequest;
            entryUrl = currentEntry.FullUrl;
            itemId = item.Id.ToString();
            if (arc)
            {
                productService.UpdateListItem(values, taskSettings.FileOptions.VersionSuppressRequired);
                SPMetadataUpdateDetails details = SystemMetadata(true);
                if (details.UpdateType != SPMetadataUpdateType.UpdateNone)
                {
                    productService.UpdateListItemMetadata(values, details);
                }
                return true;
            }
            return values.Update();
        }

        private void iu(RemoteObject2 item)
        {
            recordOperation = c.s.zb();
            recordTime = DateTime.Now;
            if (item.Delete())
            {
                recordStatus = 1;
                dq++;
                recordText = c.s.ze();
                App.Core.EvalRestrictor.ConsumeImport();
            }
            else
            {
                recordStatus = -7;
                recordText = c.s.zc();
            }
        }

        /// <summary>
        /// Removes the item's attachments; their errors become the details.
        /// </summary>
        private void RemoveAttachments(RemoteObject2 item)
        {
            string errors = string.Empty;
            foreach (string name in new List<string>(item.ItemManager.CollectedNames))
            {
                string error = arc ? productService.RemoveAttachment(item, name) : item.ItemManager.Remove(name);
                if (!string.IsNullOrEmpty(error))
                {
                    errors = JoinMessage(errors, error);
                }
            }
            recordStatus = errors == string.Empty ? 1 : -7;
            recordDetails = errors;
        }

        /// <summary>
        /// The item's own properties for the rule table.
        /// </summary>
        private void gj(RemoteObject item)
        {
            KUZEz = item.CreatedDate;
            fe = item.ModifiedDate;
            ff = item.AuthorName;
            Rvpqe = item.EditorName;
            fh = item.ContentType;
            WEw05 = item.VersionLabel;
            fg = item.ContentTypeId;
            qnBPAZ = item.LeafName;
            AXP7rZ = item.FullPath;
        }

        /// <summary>
        /// The item's action: that of its metadata row, else the default for files or folders.
        /// </summary>
        private void ht(RemoteObject item, bool useFileItem)
        {
            DataRow[] rows = taskSettings.Metadata.MixedActionOption ? GetMetadataRows(item.FullUrl) : null;
            itemAction = ActionOf(rows != null && rows.Length != 0 ? rows[0] : null, useFileItem ? taskSettings.Metadata.ItemAction : taskSettings.Metadata.FolderAction);
        }

        private DataRow[] hu(string itemKey)
        {
            return batchRows == null ? null : batchRows.Select(string.Format(c.s.zz(), App.Text.TextEncoder.FormatValue(itemKey)));
        }

        /// <summary>
        /// The item's attachments, from its row's attachment column.
        /// </summary>
        private void iz(RemoteObject item)
        {
            string column = taskSettings.Metadata.AttachmentColumn;
            attachmentPaths = taskSettings.Metadata.AttachmentOption && metadataRow != null && metadataRow.Table.Columns.Contains(column) ? metadataRow[column].ToString() : string.Empty;
        }

        /// <summary>
        /// The item's new name, from the batch row or else the metadata row.
        /// </summary>
        private void ja(RemoteObject item)
        {
            if (batchRows != null)
            {
                ReadLookupColumnValue(item.FullUrl);
            }
            else
            {
                ReadMetadataColumnValue(item.FullUrl);
            }
        }

        /// <summary>
        /// The approval status named by a column value; the value itself when it names none.
        /// </summary>
        private string jc(string value, bool setStatus)
        {
            SPContentApprovalStatusType status;
            if (Enum.TryParse(value.Trim(), true, out status) && Enum.IsDefined(typeof(SPContentApprovalStatusType), status))
            {
                if (setStatus)
                {
                    fw = status;
                }
                return string.Empty;
            }
            return value;
        }

        /// <summary>
        /// Empty when the approval option can be applied (none asked, or the list moderates and
        /// the service answers); else the option.
        /// </summary>
        private string jf(bool forFile)
        {
            ContentApprovalStatusOptions option = forFile ? taskSettings.Metadata.FileContentApprovalStatus : taskSettings.Metadata.FolderContentApprovalStatus;
            if (option == ContentApprovalStatusOptions.None || (targetList.EnableModeration && arc))
            {
                return string.Empty;
            }
            return option.ToString();
        }

        /// <summary>
        /// The task's own folder values, when it has no metadata file.
        /// </summary>
        private void Hd6Am(RemoteObject folder)
        {
            if (taskSettings.DocumentMetadata() == GlobalConstants.SelectedMetadata)
            {
                foreach (FolderMetadata metadata in taskSettings.FolderMetadataColumns)
                {
                    folder.SetQueryParam(metadata.InternalName, metadata.Value);
                }
            }
        }

        private void Hd6Am(RemoteObject2 item, bool isFile)
        {
            if (taskSettings.DocumentMetadata() == GlobalConstants.SelectedMetadata)
            {
                if (isFile)
                {
                    foreach (FileMetadata metadata in taskSettings.FileMetadataColumns)
                    {
                        item.SetQueryParam(metadata.InternalName, metadata.Value);
                    }
                }
                else
                {
                    Hd6Am(item.Folder);
                }
            }
        }

        private string MapMetadataRow(RemoteObject folder, DataRow row, out bool failed)
        {
            return MapRowValues(folder, eb.arp, row, out failed);
        }

        private string MapMetadataRow(RemoteObject2 item, DataRow row, out bool failed, bool isFile)
        {
            return MapRowValues(item, isFile ? eb.aro : eb.arp, row, out failed);
        }

        /// <summary>
        /// Writes the row's values of the mapped columns into the item's fields, system fields
        /// aside; returns the fields whose values could not be written.
        /// </summary>
        private string MapRowValues(IRemoteObject item, List<DataColumn> columns, DataRow row, out bool failed)
        {
            string messages = string.Empty;
            failed = false;
            foreach (DataColumn column in columns)
            {
                SharePointField field;
                if (!eb.lzLcFZ.TryGetValue(column, out field) || eb.rKMP4Z(field) || !row.Table.Columns.Contains(column.ColumnName))
                {
                    continue;
                }
                string error;
                PfXV6Z(item, field, row.IsNull(column.ColumnName) ? string.Empty : row[column.ColumnName].ToString(), out error);
                if (!string.IsNullOrEmpty(error))
                {
                    failed = true;
                    messages = JoinMessage(messages, error);
                }
            }
            return messages;
        }

        /// <summary>
        /// Writes a value into a field of the item: a BDC field through its resolver, an audience
        /// field as the groups, audiences and distribution lists it names (error: those not found),
        /// a choice field with the spelling of its choices, a single one only with one of them
        /// (error: the field's name).
        /// </summary>
        internal void PfXV6Z(IRemoteObject item, SharePointField field, string value, out string error)
        {
            error = string.Empty;
            StringCollection choices;
            if (!string.IsNullOrEmpty(field.AdditionalSettings))
            {
                string identifier;
                error = uBzz8Z(item, field, value, out identifier);
                return;
            }
            if (field.Type == Constants.AudienceFieldType)
            {
                error = gv(value, out value);
            }
            if (eb.arr.TryGetValue(field, out choices))
            {
                if (field.AllowMultiple)
                {
                    GetMultiLookupDelimitedValue(field, value, out value);
                }
                else
                {
                    GetLookupValue(field, value, out value);
                }
            }
            if (value != "" && !field.AllowAnyChoice && !field.AllowMultiple && choices != null && !choices.Contains(value))
            {
                error = field.DisplayName;
            }
            else
            {
                uqd8VZ(item, field.InternalName, value);
            }
        }

        /// <summary>
        /// The check-in comment: as the file options say, else the file's own.
        /// </summary>
        private string xNtNZZ(string comment, bool fromOptions)
        {
            if (fromOptions && taskSettings.FileOptions.DefaultCheckInCommentOption == CheckInCommentOptions.Specified)
            {
                return taskSettings.FileOptions.CheckInComments;
            }
            if (fromOptions && taskSettings.FileOptions.DefaultCheckInCommentOption == CheckInCommentOptions.FromMetadata && metadataRow != null && metadataRow.Table.Columns.Contains(taskSettings.FileOptions.CheckInComments))
            {
                return metadataRow[taskSettings.FileOptions.CheckInComments].ToString();
            }
            return comment;
        }

        /// <summary>
        /// The size in whole megabytes of a size in kilobytes, at least 1 for any positive size.
        /// </summary>
        private double hm(double size)
        {
            return size <= 0 ? 0 : size > 1024 ? Math.Round(size / 1024) : 1;
        }

        /// <summary>
        /// Joins value onto text with the separator, unless text is empty or already ends with one.
        /// </summary>
        private string JoinMessage(string text, string value)
        {
            if (text != string.Empty && !text.EndsWith(c.s.wr()))
            {
                text += c.s.ws();
            }
            return text + value;
        }

        /// <summary>
        /// Records a message against the metadata row.
        /// </summary>
        private void RecordRowMessage(DataRow row, string message)
        {
            if (row != null)
            {
                row.RowError = message;
            }
        }

        /// <summary>
        /// Progress of the run in percent: rows done of rowCount, or items done of itemsTotal.
        /// </summary>
        internal void ReportProgress()
        {
            double done = rowCount > 0 ? (rowIndex + 1) * percentPerRow : itemsTotal > 0 ? itemsDone * 100 / itemsTotal : 0;
            progressPercent = (int)Math.Min(100, Math.Max(0, done));
            if (host != null)
            {
                host.ReportEngineProgress();
            }
        }

        /// <summary>
        /// Writes the item's record; a failed item (status below 0) clears du.
        /// </summary>
        internal void WriteRecord()
        {
            du = du && recordStatus >= 0;
            Logging.LogManager.GetInstance().WriteToLog(GetType().FullName, "ZmeCY", recordOperation, recordUrl, recordStatus, recordText, recordDetails);
            if (host != null)
            {
                host.WriteLogRecord();
            }
        }

        private partial class ListItemScanCollector
        {
            private j8osm kp;
            private RemoteObject km;
            private string FHnhGZ, ki;
            private Guid PqdTaZ;
            private double kl, slfJ7, kk;
            private SharePointWeb kn;
            private SharePointList drDtpZ;
            private HistoryOptions ko;
            private int kj, K9P64Z;
        }

        private partial class k
        {
            private j8osm ky;
            private RemoteObject kv;
            private string FHnhGZ, kr;
            private Guid PqdTaZ;
            private double ku, slfJ7, kt;
            private SharePointWeb kw;
            private SharePointList drDtpZ;
            private HistoryOptions kx;
            private int ks, K9P64Z;
            private bool HdOfTZ;
        }

        private partial class ListItemCollector
        {
            private j8osm jv;
            private RemoteObject js;
            private string FHnhGZ, jo;
            private Guid PqdTaZ;
            private double jr, slfJ7, jq;
            private SharePointWeb jt;
            private SharePointList drDtpZ;
            private HistoryOptions ju;
            private int jp, K9P64Z;
        }

        private partial class ListFolderCollector
        {
            private j8osm kf;
            private RemoteObject kb;
            private string FHnhGZ, jx;
            private Guid PqdTaZ;
            private double ka, slfJ7, jz;
            private bool ke;
            private SharePointWeb kc;
            private SharePointList drDtpZ;
            private HistoryOptions kd;
            private int jy, K9P64Z;
        }

        internal partial class LobSystemInfo
        {
            internal string kh;
            internal LobSystemDetails nwvvwZ;
        }
    }
}

namespace Pelvera.SPListM.Updating
{
    /// <summary>
    /// Outcome of checking an item against the update or delete rules.
    /// </summary>
    public enum MetadataRuleValidationResult
    {
        Satisfied,
        NotSatisfied,
        ErrorOccurred
    }
}
