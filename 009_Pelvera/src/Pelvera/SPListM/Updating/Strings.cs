/*
 * Gives the metadata writer's messages and item states through one shared instance, which a static
 * readonly field builds at type initialization and Default returns. The instance holds no other
 * state, so each method just returns its literal.
 */
namespace Pelvera.SPListM.Updating
{
    /// <summary>
    /// Texts and item states of the SharePoint metadata writer (SPListM.Updating.Sharepoint), read through
    /// Strings.Default.
    /// </summary>
    internal sealed class Strings
    {
        private static readonly Strings defaultInstance = new Strings();

        internal static Strings Default
        {
            get { return defaultInstance; }
        }

        internal string AppendState() { return "Append"; }
        internal string ColumnErrorSeparator() { return ": "; }
        internal string ContentTypeUpdateLogTitle() { return "UpdateFileContentType"; }
        internal string ContentTypeValuesLogTitle() { return "UpdateFileValuesOfContentType"; }
        /// <summary>
        /// The not-found prefixes end with ": " so a user name can be appended directly.
        /// </summary>
        internal string CreatedByFromColumnNotFound() { return "The user of the created-by column was not found: "; }
        internal string CreatedByNotFound() { return "The created-by user was not found: "; }
        internal string DateParseErrorPrefix() { return "The date could not be read: "; }
        internal string DateParseErrorSuffix() { return "."; }
        internal string DateParseErrorValueLabel() { return " (value: "; }
        /// <summary>
        /// This is the SharePoint content type ID of Document, and IDs of types derived from it
        /// start with these characters.
        /// </summary>
        internal string DocumentContentTypePrefix() { return "0x0101"; }
        internal string ExcludedState() { return "Excluded"; }
        /// <summary>
        /// Joining "The item ", "a.docx" and NoCheckOutPermissionSuffix reads "The item a.docx must
        /// be checked out first, and it is not checked out to you.", because the prefix ends and
        /// the suffix begins with a space.
        /// </summary>
        internal string ItemErrorPrefix() { return "The item "; }
        internal string LogSource() { return "SPListM.Updating.Sharepoint"; }
        internal string ModifiedByNotFound() { return "The modified-by user was not found: "; }
        internal string NoCheckOutPermissionSuffix() { return " must be checked out first, and it is not checked out to you."; }
        internal string Quote() { return "\""; }
        internal string ReviseState() { return "Revise"; }
        internal string SkippedState() { return "Skipped"; }
        internal string Space() { return " "; }
        internal string UserNotFound() { return "The user was not found."; }
    }
}
