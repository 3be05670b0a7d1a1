/*
 * Keeps the updater's fixed texts, log source names, method names used in logs and file name
 * suffixes as internal constants, with no methods or state. Many values repeat under different
 * names, such as "Updater" for four source constants and "; " for DETAILS_SEPARATOR and
 * SEMI_COLON, so each name must be changed on its own. Texts that end in a space or begin with a
 * space or colon are fragments for joining with other text.
 */
namespace Pelvera.SPListM.Updating
{
    /// <summary>
    /// Texts, keys and log names of the updater (Updater, Evaluation). DOC and UPDATE_MODE are the
    /// task types the runner passes in; TASK_FILE and PRESET_FILE are appended to the logs folder.
    /// </summary>
    internal static class Message
    {
        /// <summary>
        /// "Create" is not a member name of ItemActionOptions, which has CreateNew instead, so
        /// Enum.Parse of this text into that enum throws ArgumentException.
        /// </summary>
        internal const string ACTION_CREATE = "Create";
        /// <summary>
        /// The action names here are plain text that nothing ties to ItemActionOptions, so renaming
        /// an enum member leaves this message unchanged.
        /// </summary>
        internal const string ACTION_REQUIRED = "An action is required for each row: Update, UpdateOrCreate, CreateNew or Delete.";
        internal const string ACTION_REQUIRED_DOCUMENT_LIBRARY = "An action is required for each folder row: Update or Delete.";
        internal const string ACTION_UNDEFINED = "The row has no valid action.";
        internal const string ActionAttempted = "Action attempted";
        internal const string AT_THE_RATE = "@";
        internal const string ATTRIBUTES = "Attributes";
        internal const string ATTRIBUTES_SKIPPED = "Attributes skipped";
        /// <summary>
        /// Because of the escape, this is a single backslash character.
        /// </summary>
        internal const string BACK_SLASH = "\\";
        /// <summary>
        /// This has the same value as BATCH_EXCEL_VALIDATION_MSG; likewise NOT_VALID_SHEET equals
        /// SHEET_VALIDATION and FOLDER_WEBSERVICE equals WEB_CONTEXT_ERROR, all of them method
        /// names for logs.
        /// </summary>
        internal const string BATCH_EXCEL_ERROR = "validateSheetDSN";
        internal const string BATCH_EXCEL_VALIDATION_MSG = "validateSheetDSN";
        internal const string BLANK = "";
        internal const string ContainerUnavailable = "The target folder is not available.";
        internal const string CONTEXT_SOURCE = "Updater";
        internal const string ControlNotExist = "The target list does not exist.";
        internal const string CREATE_FAILED = "The item could not be created.";
        internal const string DESC = "Description: ";
        internal const string DETAILS_SEPARATOR = "; ";
        internal const string DISPLAY_NAME = "getDisplayName";
        /// <summary>
        /// An == comparison with a const string is ordinal and case-sensitive, so a task type "doc"
        /// would not equal DOC, and "Update" would not equal UPDATE_MODE.
        /// </summary>
        internal const string DOC = "DOC";
        internal const string EMPTY_ROWS = "The sheet has no rows.";
        internal const string ERROR = "Error";
        internal const string ERROR_FOLDER_ACTION = "The folder action failed.";
        internal const string ERROR_OCCURRED = "An error occurred";
        internal const string FieldUnavailable = "The reference field is not available in the target list.";
        internal const string FILE_OR_SHEET_NOT_FOUND = "The file or the sheet was not found.";
        internal const string FILE_SHEET_LOCKED = "The file or the sheet is locked by another program.";
        internal const string FileColumnNull = "The file name column is empty.";
        internal const string FILENAME_ERROR = "The file name is not valid";
        internal const string FOLDER_ERROR = "buildFolderMetadata";
        internal const string FOLDER_WEBSERVICE = "GetWebContext";
        internal const string FolderIneligible = "The folder could not be created.";
        internal const string INFO_ATT = "CreateNewItem";
        /// <summary>
        /// The attachment reasons start in lower case and end with a full stop, so they read as the
        /// end of a sentence after a label, unlike the capitalised messages.
        /// </summary>
        internal const string INFO_ATTACHMENT_NOT_EXTN_MATCHED = "the attachment's extension is not allowed.";
        internal const string INFO_ATTACHMENT_NOT_EXTN_MATCHED_CREATE_OPTION = "the attachment's extension is not allowed; the item was created without it.";
        internal const string INFO_ATTACHMENT_SIZE_EXCEEDED = "the attachment is larger than allowed.";
        internal const string INFO_ATTACHMENT_SIZE_EXCEEDED_CREATE_OPTION = "the attachment is larger than allowed; the item was created without it.";
        /// <summary>
        /// Labels ending in ": ", such as this one, DESC and INFO_LOOKUP_FORMULA, carry their own
        /// trailing space, so INFO_CRITERIA_NOT_SATISFIED + "Status" gives "Criteria not satisfied:
        /// Status".
        /// </summary>
        internal const string INFO_CRITERIA_NOT_SATISFIED = "Criteria not satisfied: ";
        internal const string INFO_FILENAME_LENGTH_EXCEEDED = "the file name is too long.";
        internal const string INFO_LOOKUP_FORMULA = "Lookup formula: ";
        internal const string INFO_NO_ATTACHMENTS = "No attachments were found for the item.";
        /// <summary>
        /// INIT_FOLDER_INFO and INIT_ITEM_INFO hold the same method name, so folder and item log
        /// entries share it.
        /// </summary>
        internal const string INIT_FOLDER_INFO = "initTaskDateInfo";
        internal const string INIT_ITEM_INFO = "initTaskDateInfo";
        internal const string INIT_URL_ERROR = "initContextInfo";
        /// <summary>
        /// This is the same text as CREATE_FAILED; ParameterIneligible and WrongParameterSettings,
        /// and ContainerUnavailable and TargetFolderUnavailable, are also pairs of equal texts.
        /// </summary>
        internal const string ItemCreateAction = "The item could not be created.";
        internal const string ItemUpdateAction = "The item could not be updated.";
        internal const string LibraryFolderUnavailable = "The library folder is not available.";
        internal const string ListNotExist = "The list does not exist.";
        internal const string LOG_STATUS_SUCCESS = "Success";
        internal const string METADATA_RULE_CONTENTS_NOT_SATISFIED = "The metadata rule is not satisfied.";
        internal const string MigrationCompleteMessage = "The task completed.";
        internal const string MigrationInterruptedDueToCancellation = "The task was cancelled.";
        internal const string MigrationInterruptedDueToEvaluation = "The task stopped: the evaluation limit was reached.";
        internal const string MigrationPartiallyDoneDueToItemError = "The task completed with errors in some items.";
        internal const string NO_MATCHING = "No matching item was found.";
        internal const string NO_MATCHING_FOLDER = "No matching folder was found.";
        internal const string NoRecord = "The metadata file has no rows.";
        internal const string NOT_MATCHED = "Not matched";
        internal const string NOT_VALID_SHEET = "checkBatchExcelSheetColumns";
        /// <summary>
        /// UnsupActionSpecOpt and one of these suffixes frame an action name: UnsupActionSpecOpt +
        /// "Move" + NotSpecified gives "The action Move is not a supported action.", and
        /// NotSpecifiedLogSuffix adds that the row is skipped.
        /// </summary>
        internal const string NotSpecified = " is not a supported action.";
        internal const string NotSpecifiedLogSuffix = " is not a supported action; the row is skipped.";
        internal const string ParameterIneligible = "The settings of this row are not valid.";
        internal const string ParentFolderAbsent = "The parent folder does not exist.";
        internal const string ParentFolderCreateError = "The parent folder could not be created.";
        /// <summary>
        /// The leading backslash means the folder path must not end with one: "Logs" + PRESET_FILE
        /// gives "Logs\Preset.xml", but "Logs\" + PRESET_FILE gives "Logs\\Preset.xml", and
        /// TASK_FILE behaves the same way.
        /// </summary>
        internal const string PRESET_FILE = "\\Preset.xml";
        internal const string ReferenceFieldNotAvailable = "The reference field is not available.";
        internal const string RELEASE_ERROR = "ReleaseResources";
        internal const string RULE_VALIDATION_ERROR = "The metadata rule could not be validated.";
        internal const string SchemaUnsup = "The list schema is not supported (SharePoint 2003 lists are not supported).";
        /// <summary>
        /// SEMI_COLON carries a trailing space and SEMI_COLON_END does not, so joining "a" and "b"
        /// gives "a; b" with the first, and a text ending in SEMI_COLON_END has no trailing space.
        /// </summary>
        internal const string SEMI_COLON = "; ";
        internal const string SEMI_COLON_END = ";";
        internal const string SHEET_VALIDATION = "checkBatchExcelSheetColumns";
        internal const string SKIPPED = "Skipped";
        internal const string STATUS_INFO = "process";
        internal const string STATUS_INFO_FOLDER = "processFolder";
        internal const string TargetFolderUnavailable = "The target folder is not available.";
        internal const string TargetListUnavailable = "The target list is not available.";
        internal const string TargetTypeIneligible = "The target type is not supported for this action.";
        internal const string TargetUnavailable = "The target is not available.";
        internal const string TASK_BEGINS = "Starting the task...";
        internal const string TASK_FILE = "\\Task.xml";
        internal const string TASK_RESULT = "RunTask";
        internal const string TASK_SOURCE = "Updater";
        internal const string TIME_SEP = " ";
        internal const string UnsupActionSpecOpt = "The action ";
        internal const string UnsupportedTargetType = "The target type is not supported.";
        internal const string UPDATE_MODE = "UPDATE";
        internal const string UPDATER_SOURCE = "Updater";
        internal const string URL_DECODE_FAILED = "urlDecode";
        internal const string VALID_SHEET = "Valid";
        internal const string WEB_CONTEXT_ERROR = "GetWebContext";
        internal const string WEB_CONTEXT_SOURCE = "Updater";
        internal const string WrongActionSpecificationOption = "The action of this row is not valid.";
        internal const string WrongParameterSettings = "The settings of this row are not valid.";
        internal const string WrongTargetTypeSettings = "The target type of this row is not valid.";
    }
}
