/*
 * Holds constant texts for the update code: message fragments that carry their own spaces and
 * punctuation, column names, method names used as log keys, the ;# delimiters, and the result and
 * progress texts. The nested SPListMResources class adds the rule-query log names and one helper
 * that quotes a value for a DataTable filter expression. Every member except that helper is a
 * compile-time constant, so there is no state and no call order to keep.
 */
namespace Pelvera.SPListM.Updating
{
    /// <summary>
    /// Texts, keys and log names of the items updater (CSVItemsUpdater) and, in SPListMResources, of
    /// the file and folder updater's rule queries (SPListMFileFolderUpdation).
    /// </summary>
    internal static class Resources
    {
        /// <summary>
        /// The fragments carry their own leading and trailing spaces and full stops, so values
        /// placed between them need no extra separators; trimming any of them runs the words of a
        /// message together.
        /// </summary>
        internal const string RS_DateColumnError_Prefix = "The date column ";
        internal const string RS_DateColumnError_Separator = " has a value that is not a date: ";
        internal const string RS_DateError_Prefix = "The date could not be read: ";
        internal const string RS_DateError_Suffix = ".";
        internal const string RS_DateError_Value = " (value: ";
        internal const string RS_EntryError_End = ".";
        internal const string RS_EntryError_Prefix = "The entry ";
        internal const string RS_EntryError_Separator = " could not be updated: ";
        internal const string RS_EntryError_Suffix = ".";
        internal const string RS_EntryErrors_Header = "Errors in related entries: ";
        internal const string RS_EntryMessage_Configured = "Updating the configured entries failed.";
        internal const string RS_EntryMessage_Existing = "Updating the existing entries failed.";
        /// <summary>
        /// Each excluded destination column is its own constant rather than an array entry, so
        /// adding a tenth name means adding a new constant.
        /// </summary>
        internal const string RS_ExcludedDestinationColumn1 = "ID";
        internal const string RS_ExcludedDestinationColumn2 = "Created";
        internal const string RS_ExcludedDestinationColumn3 = "Modified";
        internal const string RS_ExcludedDestinationColumn4 = "Author";
        internal const string RS_ExcludedDestinationColumn5 = "Editor";
        internal const string RS_ExcludedDestinationColumn6 = "ContentType";
        internal const string RS_ExcludedDestinationColumn7 = "ContentTypeId";
        internal const string RS_ExcludedDestinationColumn8 = "_ModerationStatus";
        internal const string RS_ExcludedDestinationColumn9 = "_ModerationComments";
        /// <summary>
        /// These two are the source-side names, kept apart from the nine destination names.
        /// </summary>
        internal const string RS_ExcludedSourceColumn1 = "Name";
        internal const string RS_ExcludedSourceColumn2 = "Path";
        /// <summary>
        /// The values from here to the UpdateFile entry are method names rather than sentences,
        /// except for the validation text in the middle of the group.
        /// </summary>
        internal const string RS_ItemActionMessage_Exception = "UpdateItems";
        /// <summary>
        /// This value, the GetFileColumnMetadata value and the GetFolderColumnMetadata value are
        /// all OnUpdateRow, so a log entry with that name alone does not tell which of the three
        /// lookups it came from.
        /// </summary>
        internal const string RS_ItemActionMessage_Exception_LookupOption_GetColumnMetadata = "OnUpdateRow";
        internal const string RS_ItemActionMessage_Exception_LookupOption_GetColumnMultiLookup = "GetMultiLookupDelimitedValue";
        internal const string RS_ItemActionMessage_Exception_LookupOption_GetColumnSingleLookup = "GetLookupValue";
        internal const string RS_ItemActionMessage_Exception_LookupOption_GetFileColumnMetadata = "OnUpdateRow";
        internal const string RS_ItemActionMessage_Exception_LookupOption_GetFolderColumnMetadata = "OnUpdateRow";
        internal const string RS_ItemActionMessage_Exception_LookupOption_IdentifyReferenceColumn = "IsReferenceColumn";
        internal const string RS_ItemActionMessage_Exception_PrepareColumnValues = "UpdateRowColumns";
        internal const string RS_ItemActionMessage_Exception_UpdateColumnValue = "UpdateColumnValue";
        internal const string RS_ItemActionMessage_Exception_UpdateEntries = "UpdateRelatedEntries";
        internal const string RS_ItemActionMessage_Exception_UpdateFile = "UpdateFileItem";
        internal const string RS_ItemActionMessage_Exception_ValidateConfiguration = "The task settings are not valid.";
        /// <summary>
        /// ColumnValues_Title, LookupOption_Title, ItemActionProcess_Title and RS_UpdateItems all
        /// hold CSVItemsUpdater, and changing one leaves the others as they are.
        /// </summary>
        internal const string RS_ItemActionProcess_ColumnValues_Title = "CSVItemsUpdater";
        internal const string RS_ItemActionProcess_Commit = "The changes could not be committed.";
        internal const string RS_ItemActionProcess_LookupOption_Title = "CSVItemsUpdater";
        internal const string RS_ItemActionProcess_Rollback = "The changes could not be rolled back.";
        internal const string RS_ItemActionProcess_Title = "CSVItemsUpdater";
        internal const string RS_Lookup_FileData = "FileData";
        internal const string RS_Lookup_FixedValue = "FixedValue";
        /// <summary>
        /// Both lookup error suffixes begin with a space, so appending one to a value X gives "X
        /// (lookup failed)" or "X (lookup item not found)".
        /// </summary>
        internal const string RS_LookupError = " (lookup failed)";
        internal const string RS_LookupItemError = " (lookup item not found)";
        internal const string RS_LookupMetaData = "Lookup: ";
        /// <summary>
        /// The single-lookup and multi-lookup delimiters are both ;# but are separate constants, so
        /// editing one does not change the other.
        /// </summary>
        internal const string RS_LookupValueDelimiter = ";#";
        internal const string RS_MultiLookupDelimiter = ";#";
        internal const string RS_Separator = " ";
        internal const string RS_UpdateItems = "CSVItemsUpdater";
        /// <summary>
        /// The result texts come in updated and failed pairs for entries, files and folders, plus a
        /// root-folder text that has no failed partner.
        /// </summary>
        internal const string RS_UpdateResult_EntriesFailed = "Entries not updated";
        internal const string RS_UpdateResult_EntriesUpdated = "Entries updated";
        internal const string RS_UpdateResult_FileFailed = "File not updated";
        internal const string RS_UpdateResult_FileUpdated = "File updated";
        internal const string RS_UpdateResult_FolderFailed = "Folder not updated";
        internal const string RS_UpdateResult_FolderUpdated = "Folder updated";
        internal const string RS_UpdateResult_RootFolderUpdated = "Root folder updated";
        internal const string RS_UpdatingEntries = "Updating entries...";
        internal const string RS_UpdatingFileItem = "Updating the file...";
        internal const string RS_UpdatingFiles = "Updating files...";
        internal const string RS_UpdatingFolder = "Updating the folder...";
        internal const string RS_UpdatingItems = "Updating items...";

        /// <summary>
        /// This class is reached as Resources.SPListMResources, and its names use upper-case words
        /// instead of the RS_ prefix.
        /// </summary>
        internal static class SPListMResources
        {
            /// <summary>
            /// This value and PREPARE_UDT_TABLE_FOR_APPLY_IMPORT_CONDITION_EXCEPTION are both
            /// GetRuleString, so those two steps share one log name.
            /// </summary>
            internal const string PREPARE_INTERNAL_APPLY_IMPORT_CONDITION_COLUMNS_EXCEPTION = "GetRuleString";
            internal const string PREPARE_INTERNAL_DELETE_RULE_EXCEPTION = "InternalQueryForFileFolderDelete";
            internal const string PREPARE_INTERNAL_UPDATE_RULE_EXCEPTION = "InternalQueryForUpdateRule";
            internal const string PREPARE_RULE_STRING_EXCEPTION = "PrepareRuleString";
            internal const string PREPARE_UDT_TABLE_EXCEPTION = "PrepareUdtTable";
            internal const string PREPARE_UDT_TABLE_FOR_APPLY_IMPORT_CONDITION_EXCEPTION = "GetRuleString";
            internal const string UPDATE_RULE_INTERNAL_FORMAT_EXCEPTION = "UpdateRuleInternalFormatting";
            internal const string UPDATING_FILE_METADATA_EXCEPTION = "UpdateFileMetadata";
            internal const string UPDATING_FOLDER_METADATA_AVOID_UPDATE = "The folder's metadata is not updated.";
            internal const string UPDATING_FOLDER_METADATA_EXCEPTION = "UpdateFolderMetadata";
            internal const string UPDATING_METADATA_AVOID_UPDATE = "The file's metadata is not updated.";
            internal const string Z_QUOTE = "Z'";

            /// <summary>
            /// The value as a quoted DataTable filter literal, for example O'Neil gives 'O''Neil'.
            /// </summary>
            internal static string InternalResourceString(string value)
            {
                // Doubling each single quote keeps the value a single literal in a filter such as
                // Name = 'O''Neil'. The value must not be null because Replace is called on it,
                // and an empty string gives two quotes.
                return "'" + value.Replace("'", "''") + "'";
            }
        }
    }
}
