/*
 * Holds SharePoint field internal names, approval status texts, item kind names and other fixed
 * strings that list item handling reads by constant name.
 */
namespace Pelvera.SPListM.Updating
{
    /// <summary>
    /// SharePoint field names, approval status values and item kinds (SPListMHandler, eVnf1Z).
    /// </summary>
    internal static class GlobalConstants
    {
        internal const string AFTEREDITSTARTWORKFLOW = "StartWorkflowAfterEdit";
        /// <summary>
        /// This is the internal name of SharePoint's approval status field. Approved, Draft,
        /// Pending, Rejected and Scheduled below are its status names.
        /// </summary>
        internal const string APPROVALSTATUSFIELD = "_ModerationStatus";
        internal const string APPROVEDSTATUS = "Approved";
        /// <summary>
        /// Contains a space, so unlike the other field names here it is a display name rather than
        /// an internal field name.
        /// </summary>
        internal const string APPROVERCOMMENTSFIELD = "Approver Comments";
        internal const string DOCUMENTLIBRARY = "DocumentLibrary";
        internal const string DOCUMENTSETWELCOMEPAGECOLUMN = "WelcomePageUrl";
        internal const string DOCUMENTVERSION = "SearchFromMetadataColumnList";
        internal const string DRAFTSTATUS = "Draft";
        internal const string EDITFORMTEMPLATENAMECOLUMN = "TemplateUrl";
        internal const string EXCEPTIONCATEGORY = "SPListMHandler";
        internal const string FIEID = "ID";
        internal const string FILE = "File";
        internal const string FOLDER = "Folder";
        /// <summary>
        /// Has the same value as Literal.ForwardSlash.
        /// </summary>
        internal const string PATHSEPARATOR = "/";
        internal const string PENDINGSTATUS = "Pending";
        internal const string PERMISSIONFIELD = "Permissions";
        internal const string POSTBACEMAILSUBJECTFIELD = "EmailSubject";
        internal const string POSTBACKEMAILFIELD = "EmailSender";
        internal const string POSTBACKEMAILFOOTERFIELD = "EmailFooter";
        internal const string POSTBACKEMAILHEADERFIELD = "EmailHeaders";
        internal const string REJECTEDSTATUS = "Rejected";
        internal const string SCHEDULEDSTATUS = "Scheduled";
        internal const string SelectedMetadata = "Selected";
        /// <summary>
        /// Holds one backslash between SHAREPOINT and system; the C# literal doubles it.
        /// </summary>
        internal const string SYSTEMACCOUNTSTRING = "SHAREPOINT\\system";
    }
}
