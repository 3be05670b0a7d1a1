/*
 * Holds the fixed texts of the activity files as static methods, each returning one string
 * literal, with no state and no required call order. Because literals are interned, every call
 * returns the same string object. Some entries are fragments that form XML or paths only when
 * joined in order. Several methods return identical text, so changing one does not change the
 * others.
 */
namespace Pelvera.SPListM.Updating
{
    /// <summary>
    /// File names, log names and batch fragments of the activity files (LibraryHandlerConcern). The
    /// folder suffixes are appended to the run's activity log folder.
    /// </summary>
    internal static class StringTable
    {
        internal static string AssociatedFieldFlag() { return "Field"; }
        internal static string AttachmentEnd() { return "</Attachment>"; }
        internal static string AttachmentsFieldStart() { return "<Attachments>"; }
        internal static string AttachmentStart() { return "<Attachment>"; }
        internal static string AttachmentUpdateLocation() { return "TryResolveWithXmlRPC"; }
        internal static string AttributeAssignment() { return "="; }
        internal static string BatchElementName() { return "Fields"; }
        internal static string CompletedRemarks() { return "Completed"; }
        internal static string ContentTypeColumn() { return "ContentType"; }
        internal static string ContentTypeIdColumn() { return "ContentTypeId"; }
        internal static string CreatedByColumn() { return "Author"; }
        internal static string CreateTaskActivityLocation() { return "CreateTaskActivityPersistance"; }
        internal static string CurrentUserMessage() { return "Current user:"; }
        /// <summary>
        /// When this fills placeholder {0} of TaskRecordFormat, TextFormatter's quoting keeps a
        /// comma inside a value from adding a column.
        /// </summary>
        internal static string DefaultSeparator() { return ","; }
        internal static string DomainSeparator() { return "\\"; }
        internal static string ExportFailureFormat() { return "The column {0} has no matching field in the list."; }
        internal static string ExportFailureOperation() { return "Export"; }
        internal static string FailedAttemptLocation() { return "FailedAttemptDetailsOfCurrentItem"; }
        internal static string FailureDetailsFileName() { return "FailureDetails.txt"; }
        internal static string FailuresFileName() { return "Failures.txt"; }
        /// <summary>
        /// Despite its name, this closes the element that AttachmentsFieldStart opens, since both
        /// name Attachments.
        /// </summary>
        internal static string FieldEnd() { return "</Attachments>"; }
        internal static string FileNameFieldEnd() { return "</FileName>"; }
        internal static string FileNameFieldStart() { return "<FileName>"; }
        internal static string GuidColumnName() { return "GUID"; }
        internal static string ItemDetailsLocation() { return "GetLibraryProcessDetails"; }
        /// <summary>
        /// This reads as \Summary\, with a backslash at each end. So "C:\Logs" plus this suffix
        /// plus FailuresFileName gives "C:\Logs\Summary\Failures.txt" with no further separator.
        /// </summary>
        internal static string LibraryFolderSuffix() { return "\\Summary\\"; }
        /// <summary>
        /// LibraryLogSource, ProcessLogSource, SettingsLogSource and TaskLogSource all return this
        /// same text.
        /// </summary>
        internal static string LibraryLogSource() { return "LibraryHandlerConcern"; }
        internal static string LibraryRelationLocation() { return "UpdateExportLibraryRelation"; }
        internal static string LibrarySettingsLocation() { return "LogLibrarySettingsActivity"; }
        /// <summary>
        /// Starts with a slash, so it joins a site URL that has no trailing slash.
        /// </summary>
        internal static string ListsServicePath() { return "/_vti_bin/Lists.asmx"; }
        internal static string LogFailureDetailsLocation() { return "ExportLogTaskProcessResultActivity"; }
        internal static string LogFailureResultLocation() { return "LogFailureTaskProcessResultActivity"; }
        internal static string LogTaskResultLocation() { return "LogTaskProcessResultActivity"; }
        internal static string MethodEnd() { return "</Method>"; }
        /// <summary>
        /// MethodStart, an ID, MethodStartEnd, the content and MethodEnd give &lt;Method
        /// ID="1"&gt;...&lt;/Method&gt;. The ID sits inside the quotes, so it must not contain a
        /// double quote itself.
        /// </summary>
        internal static string MethodStart() { return "<Method ID=\""; }
        internal static string MethodStartEnd() { return "\">"; }
        internal static string NoItemMessage() { return "No item was found."; }
        internal static string OriginalNameElement() { return "OriginalName"; }
        internal static string OriginalUserMessage() { return "Original user:"; }
        internal static string ParameterFileName() { return "Parameters.xml"; }
        internal static string ProcessLogSource() { return "LibraryHandlerConcern"; }
        internal static string ProgressLocation() { return "UpdateCopyStatus"; }
        internal static string QueueWorkLocation() { return "ProcessBigDeploymentRequest"; }
        internal static string SaveStatus() { return "Running"; }
        internal static string SettingsLogSource() { return "LibraryHandlerConcern"; }
        internal static string Space() { return " "; }
        internal static string StatisticsFileName() { return "Statistics.xml"; }
        internal static string StatisticsLocation() { return "ProcessDestinationinformation"; }
        internal static string StatusUpdateFailedMessage() { return "The task status could not be updated."; }
        internal static string TagClose() { return ">"; }
        internal static string TaskDetailsLocation() { return "ProcessCompletionInformation"; }
        internal static string TaskHeaderField1() { return "Processed Time"; }
        internal static string TaskHeaderField2() { return "Source File"; }
        internal static string TaskHeaderField3() { return "Source Reference"; }
        internal static string TaskHeaderField4() { return "Status"; }
        internal static string TaskHeaderField6() { return "Remarks"; }
        internal static string TaskHeaderField7() { return "Container"; }
        internal static string TaskHeaderField8() { return "Created By"; }
        internal static string TaskLogSource() { return "LibraryHandlerConcern"; }
        /// <summary>
        /// {0} is the separator and {1} to {8} are eight fields, so string.Format needs nine
        /// arguments or throws FormatException. With "," and a to h it gives "a,b,c,d,e,f,g,h".
        /// </summary>
        internal static string TaskRecordFormat() { return "{1}{0}{2}{0}{3}{0}{4}{0}{5}{0}{6}{0}{7}{0}{8}"; }
        internal static string TasksFileName() { return "Tasks.txt"; }
        /// <summary>
        /// Follows the same backslash rule as LibraryFolderSuffix and gives a \Details\ subfolder.
        /// </summary>
        internal static string TasksFolderSuffix() { return "\\Details\\"; }
        internal static string UpdateCommandEnd() { return "</Field>"; }
        /// <summary>
        /// Ends with a space so attributes can follow the element name. AttributeAssignment and
        /// TagClose complete the opening tag, and UpdateCommandEnd closes it.
        /// </summary>
        internal static string UpdateCommandStart() { return "<Field "; }
        internal static string UpdatingLibraryMessage() { return "Updating the library..."; }
        /// <summary>
        /// UserIdentityLocation and UserStatusLocation return the same text.
        /// </summary>
        internal static string UserIdentityLocation() { return "IdentifyCommandLineExecutionResults"; }
        internal static string UserStatusLocation() { return "IdentifyCommandLineExecutionResults"; }
    }
}
