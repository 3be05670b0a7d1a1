/*
 * Holds the fixed English texts and log names of the library updater and the SPListMHandler in
 * four static classes with no state. Messages returns each text from its own parameterless method,
 * ResourceString and ms look texts up by a string key in a switch, and UpdatingMessageConstants
 * keeps log names as compile-time constants. Texts that end in a space or begin with a colon or
 * space are fragments for joining, and texts with {0} are format strings.
 */
namespace Pelvera.SPListM.Updating.Localization
{
    /// <summary>
    /// Texts and log names of the library updater (SPListMLibraryUpdator).
    /// </summary>
    internal static class Messages
    {
        /// <summary>
        /// Each method returns a string literal, so every call gives the same interned instance and
        /// no text is built or looked up at run time.
        /// </summary>
        internal static string ApprovalStatusLabel() { return "Approval status: "; }
        /// <summary>
        /// The {0} placeholder makes this a composite format string: string.Format with the
        /// argument "X" gives "The file is checked out to X.", and formatting it with no argument
        /// throws FormatException.
        /// </summary>
        internal static string CheckedOutByFormat() { return "The file is checked out to {0}."; }
        internal static string CheckedOutFileOverwritten() { return "The checked-out file was overwritten."; }
        internal static string CheckedOutFileSkipped() { return "The file is checked out; it was skipped."; }
        internal static string CheckInFailed() { return "The file could not be checked in."; }
        /// <summary>
        /// The leading space and parentheses make this a suffix: appended to "Processed
        /// successfully" it gives "Processed successfully (completed with warnings)".
        /// </summary>
        internal static string CompletedWithWarnings() { return " (completed with warnings)"; }
        /// <summary>
        /// This is the same text as the SPLISTMHANDLER_NOPERMISSION_DELETE entry of ms, but the two
        /// are separate literals, so changing one leaves the other as it was.
        /// </summary>
        internal static string DeleteFileNotFound() { return "Not deleted"; }
        internal static string DeleteFileNotFoundDetail() { return "The file to delete was not found."; }
        /// <summary>
        /// This, LinkFileFailedLog, ProcessFileFailedLog and UpdateFileFailedLog all return
        /// "UpdateFile", so log entries from those four cannot be told apart by this name alone.
        /// </summary>
        internal static string DeleteFileNotFoundLog() { return "UpdateFile"; }
        internal static string FileCheckedIn() { return "The file was checked in."; }
        internal static string FileNotFound() { return "The file was not found."; }
        internal static string FileOverwritten() { return "The file was overwritten."; }
        /// <summary>
        /// The lower-case start and final full stop let this reason read as the end of a sentence
        /// after a header: SkippedWarningsHeader() + FileWarningsReason() gives "Skipped with
        /// warnings: the metadata file has warnings for this file."
        /// </summary>
        internal static string FileWarningsReason() { return "the metadata file has warnings for this file."; }
        internal static string FirstVersionLabel() { return "1.0"; }
        internal static string FolderNotFound() { return "The folder was not found."; }
        internal static string FolderWarningsReason() { return "the metadata file has warnings for this folder."; }
        internal static string LinkContentTypeId() { return "0x01010A"; }
        internal static string LinkFileContext() { return "CreateLinkFile"; }
        internal static string LinkFileCreated() { return "The link file was created."; }
        internal static string LinkFileFailedLog() { return "UpdateFile"; }
        internal static string LinkFileFailedPrefix() { return "The link file could not be created: "; }
        internal static string LinkFileTemplateKey() { return "LinkFileTemplate"; }
        internal static string NoMetadataRowReason() { return "the metadata file has no row for this item."; }
        internal static string NotUpdatedStatus() { return "Not updated"; }
        internal static string OverwriteFailed() { return "The file could not be overwritten."; }
        internal static string ProcessedWarningsHeader() { return "Processed with warnings: "; }
        internal static string ProcessFileFailedLog() { return "UpdateFile"; }
        internal static string RequiredColumnCheck() { return "Checking the required columns failed."; }
        internal static string RequiredValuesMissing() { return "Required values are missing."; }
        internal static string RuleNotSatisfied() { return "The metadata rule is not satisfied."; }
        /// <summary>
        /// Separator has no space and SeparatorWithSpace has one, so joining "a" and "b" gives
        /// "a;b" or "a; b"; splitting the spaced form on ";" leaves a leading space on each later
        /// part.
        /// </summary>
        internal static string Separator() { return ";"; }
        internal static string SeparatorWithSpace() { return "; "; }
        internal static string SkippedWarningsHeader() { return "Skipped with warnings: "; }
        internal static string UpdateFailed() { return "The file could not be updated."; }
        internal static string UpdateFileFailedLog() { return "UpdateFile"; }
        internal static string VersionWarningLabel() { return " Version warning: "; }
        internal static string WarningsLabel() { return "Warnings: "; }
    }

    /// <summary>
    /// The library updater's texts by number: log sources and methods, action types, status texts.
    /// An unknown number gives null.
    /// </summary>
    internal static class ResourceString
    {
        /// <summary>
        /// The switch compares the id ordinally and case-sensitively, and a null id falls to
        /// default like an unknown one, so callers must check for null before using the text.
        /// </summary>
        internal static string GetResourceString(string id)
        {
            switch (id)
            {
                // Three ids return the same name, and 9700000107 and 9700000108 repeat texts that
                // are also kept as constants in Message, so changing one literal does not change
                // its twins.
                case "2500000008": return "SPListMLibraryUpdator";
                case "2500000014": return "SPListMLibraryUpdator";
                case "2500000016": return "SPListMLibraryUpdator";
                case "2500000017": return "Import";
                case "2500000053": return "Update";
                case "2500000065": return "UpdateAll";
                // Together with 2500001259 this can surround a column name: "The required column "
                // + "Title" + " has no value." gives "The required column Title has no value.",
                // because both fragments carry the spaces that join them.
                case "2500000501": return " has no value.";
                case "2500001240": return "Processed with warnings";
                case "2500001256": return ": a file named in the metadata file was not found";
                case "2500001257": return ": a file named in the lookup file was not found";
                case "2500001259": return "The required column ";
                case "2500001260": return ": columns of the metadata file were not found";
                case "2500001261": return ": columns of the lookup file were not found";
                case "9700000107": return "The metadata rule could not be validated.";
                case "9700000108": return "The metadata rule is not satisfied.";
                case "9700000436": return "CheckRequiredFolderColumns";
                case "9700000437": return "IsColumnValueMissing";
                case "9700000464": return "GetDocumentRows";
                case "9700000465": return "GetFileProperties";
                default: return null;
            }
        }
    }

    /// <summary>
    /// Log names and texts of the SPListMHandler.
    /// </summary>
    internal static class UpdatingMessageConstants
    {
        internal const string SPLISTMHANDLER_APPROVALSTATUSUPDATE = "UpdateApprovalStatusPendingOrDraftStatus";
        internal const string SPLISTMHANDLER_CONTENTTYPEDETAIL = "Content type: ";
        internal const string SPLISTMHANDLER_CONTENTTYPEUPDATE = "UpdateFileToContentTypeName";
        internal const string SPLISTMHANDLER_EXTRACTVALUEFROMEXCEL = "UpdateRecordToColumn";
        internal const string SPLISTMHANDLER_FILECHECKINCOMMENTSUPDATE = "SetUpdateComments";
        internal const string SPLISTMHANDLER_REFERENCECOLUMNCHECK = "IsRelatedColumn";
        internal const string SPLISTMHANDLER_SETCONTENTTYPE = "ValidateNonNullContentTypeNameAndSetSPContentTypeUsed";
        /// <summary>
        /// This constant's value is not the ms key of the same name: passing it to
        /// ms.ReadLocalizedText looks up "UpdateFileToSPList", which falls to default and gives
        /// null, while the key "SPLISTMHANDLER_STATUSCOMMENTSKEY" gives "Status".
        /// </summary>
        internal const string SPLISTMHANDLER_STATUSCOMMENTSKEY = "UpdateFileToSPList";
    }

    /// <summary>
    /// The SPListMHandler's status texts by key; an unknown key gives null.
    /// </summary>
    internal static class ms
    {
        /// <summary>
        /// Keys match only in their exact upper-case form, because the switch compares ordinally,
        /// and a null key also returns null.
        /// </summary>
        internal static string ReadLocalizedText(string key)
        {
            switch (key)
            {
                case "SPLISTMHANDLER_CONTENTTYPE_FILENOTAVAILABLE": return "The content type {0} is not available for files in this library.";
                case "SPLISTMHANDLER_CONTENTTYPE_FOLDERNOTAVAILABLE": return "The content type {0} is not available for folders in this library.";
                // The four content-type texts are format strings: string.Format with "Memo" in {0}
                // gives "The content type Memo was not found." for this key.
                case "SPLISTMHANDLER_FILE_CONTENTTYPE_NOTFOUND": return "The content type {0} was not found.";
                case "SPLISTMHANDLER_FOLDER_CONTENTTYPE_NOTFOUND": return "The folder content type {0} was not found.";
                case "SPLISTMHANDLER_NOPERMISSION_DELETE": return "Not deleted";
                case "SPLISTMHANDLER_NOPERMISSION_DELETE_DETAIL": return "You do not have permission to delete this item.";
                case "SPLISTMHANDLER_PROCESSEDSUCCESSFULLYMESSAGE": return "Processed successfully";
                case "SPLISTMHANDLER_PROCESSFAILMESSAGE": return "Processing failed";
                case "SPLISTMHANDLER_ROWDETAIL": return "Metadata columns not found: ";
                case "SPLISTMHANDLER_STATUSCOMMENTSKEY": return "Status";
                case "SPLISTMHANDLER_UNKNOWNSTATUSSET": return "The approval status {0} is not known.";
                default: return null;
            }
        }
    }
}
