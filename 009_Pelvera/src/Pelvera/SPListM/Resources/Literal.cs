/*
 * Holds the string constants that the row evaluation reads by name: column and element names, two
 * regular expression patterns, and text matching method and class names.
 */
namespace Pelvera.SPListM.Resources
{
    /// <summary>
    /// Column names, patterns and log names of the row evaluation (Evaluation).
    /// </summary>
    internal static class Literal
    {
        internal const string AttachFolderName = "AttachmentFolder";
        internal const string AttachRootName = "AttachmentName";
        /// <summary>
        /// As a regular expression, the dot matches any single character, so this finds "_"
        /// followed by any character and then three zeros.
        /// </summary>
        internal const string DocumentFolderRegexPattern = "_.000";
        internal const string DocumentsFolderRegexPattern = "/.*";
        internal const string ExtensionObtainingFailed = "GetSPListExe";
        internal const string FieldLessThanSpace = "ProcessItems";
        internal const string FolderActionFailed = "PerformUpdationByFolderAction";
        internal const string ForwardSlash = "/";
        internal const string Global = "Evaluation";
        internal const string ItemAction = "Action";
        internal const string ItemDestinationURL = "DestinationURL";
        internal const string ItemName = "Name";
        internal const string OperationFailed = "Evaluation";
        internal const string PatNeg = "PerformUpdationByItemAction";
        /// <summary>
        /// Holds one backslash; the doubled backslash is only the C# escape.
        /// </summary>
        internal const string SpaceReplacement = "\\";
        internal const string SPListElement20 = "FileLeafRef";
        internal const string SPListElement20e = "LinkFilename";
        /// <summary>
        /// Has the same value as SPListElement20, so either name reaches the same column.
        /// </summary>
        internal const string SPListEx = "FileLeafRef";
        internal const string TargetNodeAccessFailed = "EnsureFolderAncestors";
        internal const string TypeString = "Item";
    }
}
