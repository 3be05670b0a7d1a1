/*
 * Builds a mapping between the columns of a metadata source table and the fields of a SharePoint
 * list, then exposes the results through read-only properties. The constructor runs three steps in
 * order: it sets aside columns that the task settings name as system values, it looks up two
 * fields by fixed names, and it matches each remaining column to a list field by internal name.
 * While matching, it sorts columns into file and folder lists and caches the options of choice
 * fields. A separate path (CollectSystemFields, AddSystemFields, rKMP4Z) gathers list fields
 * configured as system fields so callers can test a field against them. Dispose releases the lists
 * and drops the references.
 */
namespace Pelvera.SPListM.Updating
{
    using System;
    using System.Collections.Generic;
    using System.Collections.Specialized;
    using System.Data;
    using System.Globalization;
    using Logging;
    using App.VersionHistory;
    using Pelvera.SPListM.Updating.Model;
    using Pelvera.SPListM.Updating.ProcessManagement;

    internal partial class eVnf1Z : IDisposable
    {
        /// <summary>
        /// Supplies both the metadata options used to find system columns and the file and folder
        /// column selections used when sorting mapped columns.
        /// </summary>
        private TaskSettings taskSettings;
        /// <summary>
        /// Mapped columns that count as file metadata, kept free of duplicate trimmed names;
        /// exposed through aro.
        /// </summary>
        private List<DataColumn> fileColumns;
        /// <summary>
        /// Mapped columns that count as folder metadata, kept free of duplicate trimmed names;
        /// exposed through arp.
        /// </summary>
        private List<DataColumn> folderColumns;
        /// <summary>
        /// Exposed through zDm7vZ; nothing in this file adds entries to it.
        /// </summary>
        private Dictionary<string, ContentTypeSource> contentTypeSources;
        /// <summary>
        /// Columns that MapColumns skips because the settings reserve their names for system values
        /// or action, attachment, name or path data.
        /// </summary>
        private List<DataColumn> excludedColumns;
        /// <summary>
        /// Set from taskSettings.Metadata each time CollectSystemFields runs.
        /// </summary>
        private MetadataSettings metadataSettings;
        private string sourceSiteUrl = string.Empty;
        private string sourceLibraryPath = string.Empty;

        /// <summary>
        /// Any exception is logged and rethrown, so a failed construction never returns a
        /// half-built object. This differs from the helper methods, which log and continue.
        /// </summary>
        public eVnf1Z(SharePointList list, TaskSettings taskSettings, List<DataColumn> selectedDataColumns, string sourceSiteUrl, string sourceLibraryPath)
        {
            try
            {
                this.ls = list;
                this.taskSettings = taskSettings;
                this.sourceSiteUrl = sourceSiteUrl;
                this.sourceLibraryPath = sourceLibraryPath;
                this.lu = new Dictionary<string, SharePointField>();
                this.lv = new Dictionary<SharePointField, StringCollection>();
                this.lw = new Dictionary<DataColumn, SharePointField>();
                this.fileColumns = new List<DataColumn>();
                this.folderColumns = new List<DataColumn>();
                this.contentTypeSources = new Dictionary<string, ContentTypeSource>();
                this.excludedColumns = new List<DataColumn>();
                // This must run before MapColumns, because MapColumns skips every column found in
                // the excluded list. The dictionaries above must already exist, because MapColumns
                // fills them.
                this.CollectExcludedColumns(selectedDataColumns);
                this.LoadFields();
                this.MapColumns(selectedDataColumns);
            }
            catch (Exception exception)
            {
                LogManager.GetInstance().WriteToLog(Constants.ClassName, Constants.ClassName, exception.Message);
                throw;
            }
        }

        /// <summary>
        /// Looks up the two fields named by Constants.PrimaryFieldName and
        /// Constants.SecondaryFieldName. If a lookup throws, the error is logged and construction
        /// still goes on.
        /// </summary>
        private void LoadFields()
        {
            try
            {
                this.mb = this.ls.Fields[Constants.PrimaryFieldName];
                this.sdTYiZ = this.ls.Fields[Constants.SecondaryFieldName];
            }
            catch (Exception exception)
            {
                LogManager.GetInstance().WriteToLog(Constants.ClassName, Constants.LoadFieldsMethod, exception.Message);
            }
        }

        /// <summary>
        /// Rebuilds the system field list from scratch; the Clear call keeps repeated calls from
        /// piling up entries. Each date, user, content type, approval status and approver comment
        /// option adds its configured column only when set to read from the metadata file. The
        /// reference column is added only when ReferenceOption is on and a column name is given.
        /// </summary>
        private void CollectSystemFields()
        {
            this.SG0O7.Clear();
            this.metadataSettings = this.taskSettings.Metadata;
            try
            {
                if (this.metadataSettings.FileCreatedDateOptions == SystemDateUpdateOptions.MetadataFileColumn)
                {
                    this.AddSystemFields(this.metadataSettings.FileCreatedDate);
                }
                if (this.metadataSettings.FileModifiedDateOptions == SystemDateUpdateOptions.MetadataFileColumn)
                {
                    this.AddSystemFields(this.metadataSettings.FileModifiedDate);
                }
                if (this.metadataSettings.FolderCreatedDateOptions == SystemDateUpdateOptions.MetadataFileColumn)
                {
                    this.AddSystemFields(this.metadataSettings.FolderCreatedDate);
                }
                if (this.metadataSettings.FolderModifiedDateOptions == SystemDateUpdateOptions.MetadataFileColumn)
                {
                    this.AddSystemFields(this.metadataSettings.FolderModifiedDate);
                }
                if (this.metadataSettings.FolderCreatedByOptions == SystemUserUpdateOptions.MetadataFileColumn)
                {
                    this.AddSystemFields(this.metadataSettings.FolderCreatedBy);
                }
                if (this.metadataSettings.FolderModifiedByOptions == SystemUserUpdateOptions.MetadataFileColumn)
                {
                    this.AddSystemFields(this.metadataSettings.FolderModifiedBy);
                }
                if (this.metadataSettings.FileCreatedByOptions == SystemUserUpdateOptions.MetadataFileColumn)
                {
                    this.AddSystemFields(this.metadataSettings.FileCreatedBy);
                }
                if (this.metadataSettings.FileModifiedByOptions == SystemUserUpdateOptions.MetadataFileColumn)
                {
                    this.AddSystemFields(this.metadataSettings.FileModifiedBy);
                }
                if (this.metadataSettings.FileContentTypeOption == ContentTypeOptions.FromMetadata)
                {
                    this.AddSystemFields(this.metadataSettings.FileContentType);
                }
                if (this.metadataSettings.FolderContentTypeOption == ContentTypeOptions.FromMetadata)
                {
                    this.AddSystemFields(this.metadataSettings.FolderContentType);
                }
                if (this.metadataSettings.FileContentApprovalStatus == ContentApprovalStatusOptions.MetadataFileColumn)
                {
                    this.AddSystemFields(this.metadataSettings.FileContentApprovalStatusColumnName);
                }
                if (this.metadataSettings.FileApproverCommentsOption == ApproverCommentOptions.MetadataFileColumn)
                {
                    this.AddSystemFields(this.metadataSettings.FileContentApprovalStatusComment);
                }
                if (this.metadataSettings.FolderContentApprovalStatus == ContentApprovalStatusOptions.MetadataFileColumn)
                {
                    this.AddSystemFields(this.metadataSettings.FolderContentApprovalStatusColumnName);
                }
                if (this.metadataSettings.FolderApproverCommentsOption == ApproverCommentOptions.MetadataFileColumn)
                {
                    this.AddSystemFields(this.metadataSettings.FolderContentApprovalStatusComment);
                }
                if (this.metadataSettings.ReferenceOption && !string.IsNullOrEmpty(this.metadataSettings.ReferenceColumn))
                {
                    this.AddSystemFields(this.metadataSettings.ReferenceColumn);
                }
            }
            catch (Exception exception)
            {
                LogManager.GetInstance().WriteToLog(Constants.ClassName, Constants.CollectSystemFieldsMethod, exception.Message);
            }
        }

        /// <summary>
        /// Adds every list field whose internal name equals the given name, ignoring case, and does
        /// not stop at the first match. If two options name the same column, such as one column for
        /// both created and modified date, that field is added twice.
        /// </summary>
        private void AddSystemFields(string columnName)
        {
            foreach (SharePointField field in this.ls.Fields)
            {
                if (string.Compare(field.InternalName, columnName, true, CultureInfo.InvariantCulture) == 0)
                {
                    this.SG0O7.Add(field);
                }
            }
        }

        /// <summary>
        /// A null field counts as a system field and returns true. A non-null field returns true
        /// only when the system field list exists and contains it, and in that case its internal
        /// name is logged.
        /// </summary>
        public bool rKMP4Z(SharePointField field)
        {
            if (field != null)
            {
                if (this.SG0O7 != null && this.SG0O7.Contains(field))
                {
                    LogManager.GetInstance().WriteToLog(Constants.ClassName, Constants.IsSystemFieldMethod, field.InternalName);
                    return true;
                }
                return false;
            }
            return true;
        }

        /// <summary>
        /// The outer try/catch makes a failure on one column skip only that column. The inner
        /// try/catch makes a failure on one field skip only that field.
        /// </summary>
        private void MapColumns(List<DataColumn> columns)
        {
            if (columns != null)
            {
                foreach (DataColumn column in columns)
                {
                    try
                    {
                        if (this.excludedColumns.Contains(column))
                        {
                            continue;
                        }
                        // Every column that is not excluded gets an entry, even one that matches
                        // no field, so unmatched columns stay in lzLcFZ with a null value. If the
                        // same DataColumn appears twice in the input, Add throws and the outer
                        // catch logs it and skips the repeat.
                        this.lw.Add(column, null);
                        foreach (SharePointField field in this.ls.Fields)
                        {
                            try
                            {
                                // There are two ways to match, both ignoring case. The first trims
                                // both names. The second turns _x0020_ in the field name into a
                                // space, so field Project_x0020_Code matches column "project
                                // code". Because of the break below, only the first matching field
                                // in list order is used.
                                if (string.Compare(field.InternalName.Trim(), column.ColumnName.Trim(), true, CultureInfo.InvariantCulture) == 0 || string.Compare(field.InternalName.Replace("_x0020_", " "), column.ColumnName.Trim(), true, CultureInfo.InvariantCulture) == 0)
                                {
                                    // The indexer is used here, not Add, so a field matched again
                                    // through another column overwrites its entry instead of
                                    // throwing.
                                    this.lu[field.InternalName] = field;
                                    this.lw[column] = field;
                                    // A column can land in both the folder list and the file list.
                                    // The added-checks compare trimmed names, so two different
                                    // DataColumn objects named "Status" and "Status " are stored
                                    // only once in each list.
                                    if (this.IsFolderMetadataColumn(column) && !this.IsFolderColumnAdded(column))
                                    {
                                        this.folderColumns.Add(column);
                                    }
                                    if (this.IsFileMetadataColumn(column) && !this.IsFileColumnAdded(column))
                                    {
                                        this.fileColumns.Add(column);
                                    }
                                    this.StoreChoiceValues(field);
                                    break;
                                }
                            }
                            catch (Exception exception)
                            {
                                LogManager.GetInstance().WriteToLog(Constants.ClassName, Constants.MapColumnsMethod, new object[] { Constants.Localization.MetadataSourceColumnMappingError, exception.Message });
                            }
                        }
                    }
                    catch (Exception exception2)
                    {
                        LogManager.GetInstance().WriteToLog(Constants.ClassName, Constants.MapColumnsMethod, exception2.Message);
                    }
                }
            }
        }

        /// <summary>
        /// Compares trimmed names with case-sensitive ordinal equality. "Status" and "status"
        /// therefore count as different columns here, even though field matching ignores case.
        /// </summary>
        private bool IsFolderColumnAdded(DataColumn column)
        {
            bool result = false;
            foreach (DataColumn added in this.folderColumns)
            {
                if (added.ColumnName.Trim() == column.ColumnName.Trim())
                {
                    result = true;
                    break;
                }
            }
            return result;
        }

        private bool IsFileColumnAdded(DataColumn column)
        {
            bool result = false;
            foreach (DataColumn added in this.fileColumns)
            {
                if (added.ColumnName.Trim() == column.ColumnName.Trim())
                {
                    result = true;
                    break;
                }
            }
            return result;
        }

        /// <summary>
        /// When the document metadata setting equals GlobalConstants.SelectedMetadata, only columns
        /// listed in FileMetadataColumns qualify, by trimmed case-sensitive name. Under any other
        /// setting every column qualifies.
        /// </summary>
        private bool IsFileMetadataColumn(DataColumn column)
        {
            if (this.taskSettings.DocumentMetadata() == GlobalConstants.SelectedMetadata)
            {
                foreach (FileMetadata metadata in this.taskSettings.FileMetadataColumns)
                {
                    if (column.ColumnName.Trim() == metadata.ColumnName.Trim())
                    {
                        return true;
                    }
                }
                return false;
            }
            return true;
        }

        /// <summary>
        /// Follows the same rule as IsFileMetadataColumn, but checks FolderMetadataColumns instead.
        /// Under a setting other than SelectedMetadata, every mapped column becomes both a file
        /// column and a folder column.
        /// </summary>
        private bool IsFolderMetadataColumn(DataColumn column)
        {
            if (this.taskSettings.DocumentMetadata() == GlobalConstants.SelectedMetadata)
            {
                foreach (FolderMetadata metadata in this.taskSettings.FolderMetadataColumns)
                {
                    if (column.ColumnName.Trim() == metadata.ColumnName.Trim())
                    {
                        return true;
                    }
                }
                return false;
            }
            return true;
        }

        /// <summary>
        /// A null entry is skipped without error. An exception while checking one column is logged
        /// and does not stop the other columns from being checked.
        /// </summary>
        private void CollectExcludedColumns(List<DataColumn> columns)
        {
            if (columns != null)
            {
                foreach (DataColumn column in columns)
                {
                    try
                    {
                        if (column != null && this.IsSystemColumn(column.ColumnName))
                        {
                            this.excludedColumns.Add(column);
                        }
                    }
                    catch (Exception exception)
                    {
                        LogManager.GetInstance().WriteToLog(Constants.ClassName, Constants.CollectExcludedColumnsMethod, exception.Message);
                    }
                }
            }
        }

        /// <summary>
        /// Each option-backed name counts only when its option reads from the metadata file. The
        /// action column, the attachment column and the Name and Path constants are always
        /// excluded, whatever the options. Names are compared ignoring case but without trimming,
        /// so a column named "Modified " does not match a setting of "Modified".
        /// </summary>
        private bool IsSystemColumn(string columnName)
        {
            MetadataSettings metadata = this.taskSettings.Metadata;
            return (metadata.FileCreatedDateOptions == SystemDateUpdateOptions.MetadataFileColumn && Matches(metadata.FileCreatedDate, columnName))
                || (metadata.FileModifiedDateOptions == SystemDateUpdateOptions.MetadataFileColumn && Matches(metadata.FileModifiedDate, columnName))
                || (metadata.FileCreatedByOptions == SystemUserUpdateOptions.MetadataFileColumn && Matches(metadata.FileCreatedBy, columnName))
                || (metadata.FileModifiedByOptions == SystemUserUpdateOptions.MetadataFileColumn && Matches(metadata.FileModifiedBy, columnName))
                || (metadata.FileContentTypeOption == ContentTypeOptions.FromMetadata && Matches(metadata.FileContentType, columnName))
                || (metadata.FileContentApprovalStatus == ContentApprovalStatusOptions.MetadataFileColumn && Matches(metadata.FileContentApprovalStatusColumnName, columnName))
                || (metadata.FileApproverCommentsOption == ApproverCommentOptions.MetadataFileColumn && Matches(metadata.FileContentApprovalStatusComment, columnName))
                || (metadata.FolderCreatedDateOptions == SystemDateUpdateOptions.MetadataFileColumn && Matches(metadata.FolderCreatedDate, columnName))
                || (metadata.FolderModifiedDateOptions == SystemDateUpdateOptions.MetadataFileColumn && Matches(metadata.FolderModifiedDate, columnName))
                || (metadata.FolderCreatedByOptions == SystemUserUpdateOptions.MetadataFileColumn && Matches(metadata.FolderCreatedBy, columnName))
                || (metadata.FolderModifiedByOptions == SystemUserUpdateOptions.MetadataFileColumn && Matches(metadata.FolderModifiedBy, columnName))
                || (metadata.FolderContentTypeOption == ContentTypeOptions.FromMetadata && Matches(metadata.FolderContentType, columnName))
                || (metadata.FolderContentApprovalStatus == ContentApprovalStatusOptions.MetadataFileColumn && Matches(metadata.FolderContentApprovalStatusColumnName, columnName))
                || (metadata.FolderApproverCommentsOption == ApproverCommentOptions.MetadataFileColumn && Matches(metadata.FolderContentApprovalStatusComment, columnName))
                || Matches(metadata.ActionColumn, columnName)
                || Matches(metadata.AttachmentColumn, columnName)
                || Matches(Constants.Name, columnName)
                || Matches(Constants.Path, columnName);
        }

        /// <summary>
        /// string.Equals with InvariantCultureIgnoreCase returns false when exactly one side is
        /// null and does not throw.
        /// </summary>
        private static bool Matches(string settingValue, string columnName)
        {
            return string.Equals(settingValue, columnName, StringComparison.InvariantCultureIgnoreCase);
        }

        /// <summary>
        /// Only Choice and MultiChoice fields are cached. Their options are copied into a new
        /// StringCollection keyed by the field. A field already cached, for example one reached
        /// again through a second column, is not replaced; that case is only logged.
        /// </summary>
        private void StoreChoiceValues(SharePointField field)
        {
            try
            {
                if (!this.lv.ContainsKey(field))
                {
                    string fieldType = field.Type;
                    if (fieldType != null && (fieldType == Constants.ChoiceFieldType || fieldType == Constants.MultiChoiceFieldType))
                    {
                        // The array is sized from Choices.Count so CopyTo fills it exactly from
                        // index 0.
                        string[] choices = new string[field.Choices.Count];
                        field.Choices.CopyTo(choices, 0);
                        StringCollection values = new StringCollection();
                        values.AddRange(choices);
                        this.lv.Add(field, values);
                    }
                }
                else
                {
                    LogManager.GetInstance().WriteToLog(Constants.ClassName, Constants.StoreChoiceValuesMethod, string.Concat(field.InternalName, Constants.Localization.MetadataColumnAlreadyMapped));
                }
            }
            catch (Exception exception)
            {
                LogManager.GetInstance().WriteToLog(Constants.ClassName, Constants.StoreChoiceValuesMethod, exception.Message);
            }
        }

        /// <summary>
        /// Exposes drDtpZ, the second list that Dispose disposes alongside the main one.
        /// </summary>
        public SharePointList arl
        {
            get
            {
                return this.drDtpZ;
            }
        }

        public SharePointList arm
        {
            get
            {
                return this.ls;
            }
        }

        public SharePointField arn
        {
            get
            {
                return this.mb;
            }
        }

        public SharePointField BtwH3Z
        {
            get
            {
                return this.sdTYiZ;
            }
        }

        /// <summary>
        /// Maps each non-excluded source column to its matched field, or to null when no field
        /// matched. These properties return the live collections, so changes a caller makes are
        /// seen by this object.
        /// </summary>
        public Dictionary<DataColumn, SharePointField> lzLcFZ
        {
            get
            {
                return this.lw;
            }
        }

        public List<DataColumn> aro
        {
            get
            {
                return this.fileColumns;
            }
        }

        public List<DataColumn> arp
        {
            get
            {
                return this.folderColumns;
            }
        }

        public List<DataColumn> arq
        {
            get
            {
                return this.excludedColumns;
            }
        }

        public Dictionary<string, ContentTypeSource> zDm7vZ
        {
            get
            {
                return this.contentTypeSources;
            }
        }

        /// <summary>
        /// Choice options cached by StoreChoiceValues, keyed by field.
        /// </summary>
        public Dictionary<SharePointField, StringCollection> arr
        {
            get
            {
                return this.lv;
            }
        }

        /// <summary>
        /// Matched fields keyed by their exact internal name as returned by the list.
        /// </summary>
        public Dictionary<string, SharePointField> ars
        {
            get
            {
                return this.lu;
            }
        }

        public string art
        {
            get
            {
                return this.sourceSiteUrl;
            }
        }

        public string aru
        {
            get
            {
                return this.sourceLibraryPath;
            }
        }

        /// <summary>
        /// The null checks let Dispose run more than once without disposing a list twice. After the
        /// lists are cleared, the properties that read the cleared references return null.
        /// </summary>
        public void Dispose()
        {
            if (this.drDtpZ != null)
            {
                this.drDtpZ.Dispose();
                this.drDtpZ = null;
            }
            if (this.ls != null)
            {
                this.ls.Dispose();
                this.ls = null;
            }
            this.lu = null;
            this.lv = null;
            this.lw = null;
            this.fileColumns = null;
            this.folderColumns = null;
            this.contentTypeSources = null;
            this.mb = null;
            this.sdTYiZ = null;
        }
    }
}
