namespace Pelvera.SPListM.Updating.Model
{
    /// <summary>
    /// Action taken on an item. Update is 0: the rule check treats 0 and UpdateAll as the
    /// update actions.
    /// </summary>
    public enum ItemActionOptions
    {
        Update,
        UpdateOrCreate,
        CreateNew,
        Delete,
        UpdateAll,
        DeleteAll,
        DeleteAttachments,
        /// <summary>
        /// The row names no known action.
        /// </summary>
        None
    }

    /// <summary>
    /// Which columns of the metadata file are imported.
    /// </summary>
    public enum MetadataOptions
    {
        ImportAll,
        ImportSelected,
        IgnoreSelected,
        NoMetadata
    }

    /// <summary>
    /// How a created or modified date is set.
    /// </summary>
    public enum SystemDateUpdateOptions
    {
        /// <summary>
        /// The date is not set by the import.
        /// </summary>
        None,
        MetadataFileColumn,
        UseSpecifiedValue,
        /// <summary>
        /// The date SharePoint itself keeps for the item.
        /// </summary>
        SharePointColumn,
        UseValueInLastVersion
    }

    /// <summary>
    /// How a created-by or modified-by user is set.
    /// </summary>
    public enum SystemUserUpdateOptions
    {
        None,
        MetadataFileColumn,
        UseSpecifiedValue,
        SharePointColumn,
        UseValueInLastVersion
    }

    public enum ContentTypeOptions
    {
        UseDefault,
        Specified,
        FromMetadata
    }

    /// <summary>
    /// The five statuses have the values of SPContentApprovalStatusType, which they are cast to.
    /// </summary>
    public enum ContentApprovalStatusOptions
    {
        Approved = 0,
        Rejected = 1,
        Pending = 2,
        Draft = 3,
        Scheduled = 4,
        None = 5,
        MetadataFileColumn = 6
    }

    /// <summary>
    /// None leaves the comment empty; SetSpecifiedComments takes the setting's text.
    /// </summary>
    public enum ApproverCommentOptions
    {
        None,
        MetadataFileColumn,
        SetSpecifiedComments
    }

    public enum CheckInCommentOptions
    {
        Default,
        Specified,
        FromMetadata
    }

    public enum SiteCredentialType
    {
        Current,
        SpecifiedUser
    }

    public enum FailSafeActionType
    {
        UseDefault
    }
}

namespace Pelvera.SPListM.Updating.ProcessManagement
{
    /// <summary>
    /// Where an item's content type comes from.
    /// </summary>
    public enum ContentTypeSource
    {
        Specific,
        LookupFile
    }
}
