/*
 * Holds two sets of string constants for list updates: ErrorStatusValues, the codes a result
 * carries, and Values, the user-facing messages and log titles. The codes are plain strings rather
 * than an enum, so the compiler accepts any text outside this set as a code.
 */
namespace Pelvera.SPListM.Updating
{
    /// <summary>
    /// The status codes of a list update (ErrorStatusValues, compared with the result's code) and the
    /// messages shown for them (UpdateList, UpdateListService).
    /// </summary>
    internal static class ErrorStatus
    {
        /// <summary>
        /// Each value except OperationAborted equals its own constant name, so a logged code reads
        /// the same as the constant that produced it.
        /// </summary>
        internal static class ErrorStatusValues
        {
            internal const string AccessDenied = "AccessDenied";
            internal const string DateWrongFormat = "DateWrongFormat";
            internal const string IncompatibleSPList = "IncompatibleSPList";
            internal const string IncompatibleXML = "IncompatibleXML";
            internal const string IncorrectUNC = "IncorrectUNC";
            internal const string IncorrectURL = "IncorrectURL";
            internal const string InvalidDate = "InvalidDate";
            internal const string InvalidResource = "InvalidResource";
            internal const string InvalidSPList = "InvalidSPList";
            internal const string InvalidUNC = "InvalidUNC";
            internal const string InvalidURL = "InvalidURL";
            internal const string InvalidXMLFormat = "InvalidXMLFormat";
            internal const string NoError = "NoError";
            /// <summary>
            /// Unlike the other codes, this is a full sentence, so comparing against it matches
            /// only this exact wording.
            /// </summary>
            internal const string OperationAborted = "The operation was aborted.";
            internal const string SPList = "SPList";
            internal const string SPListDocumentLibrary = "SPListDocumentLibrary";
            internal const string UNC = "UNC";
            internal const string URL = "URL";
            internal const string Undefined = "Undefined";
            internal const string XMLFileEmpty = "XMLFileEmpty";
            internal const string XMLFileNotFound = "XMLFileNotFound";
            internal const string XMLFilePathEmpty = "XMLFilePathEmpty";
            internal const string XMLFilePathWrongFormat = "XMLFilePathWrongFormat";
        }

        internal static class Values
        {
            internal const string EmptySpaceMessage = "Update_List";
            /// <summary>
            /// The NotUpdated_ messages all share the prefix "The list was not updated: " and
            /// differ only in the reason after it.
            /// </summary>
            internal const string NotUpdated_AccessDenied = "The list was not updated: access was denied.";
            internal const string NotUpdated_Date_WrongFormat = "The list was not updated: a date has the wrong format.";
            internal const string NotUpdated_InvalidResource = "The list was not updated: the resource is not valid.";
            internal const string NotUpdated_InvalidXMLFormat = "The list was not updated: the XML file's format is not valid.";
            internal const string NotUpdated_SPList = "The list was not updated: the SharePoint list is not valid.";
            internal const string NotUpdated_SPList_DocumentLibrary = "The list was not updated: it is a document library.";
            internal const string NotUpdated_Unc = "The list was not updated: the UNC path is not valid.";
            internal const string NotUpdated_Url = "The list was not updated: the URL is not valid.";
            /// <summary>
            /// Its wording covers both the missing-file and the empty-file case.
            /// </summary>
            internal const string NotUpdated_XMLFile = "The list was not updated: the XML file is missing or empty.";
            /// <summary>
            /// Ends with a space, so text joined after it reads "Result: " followed by that text.
            /// </summary>
            internal const string ResultMessagePrefix = "Result: ";
            internal const string ServiceLogErrorTitle = "UpdateListService";
            /// <summary>
            /// Has the same text as ServiceLogErrorTitle, so error entries and plain message
            /// entries share one title.
            /// </summary>
            internal const string ServiceLogMessageTitle = "UpdateListService";
            internal const string Updated_SPList = "The SharePoint list was updated.";
            internal const string Updated_Unc = "The UNC location was updated.";
            internal const string Updated_Url = "The URL location was updated.";
        }
    }
}
