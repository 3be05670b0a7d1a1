/*
 * Defines the XML-serialized settings for an update rule: metadata values to write to files and
 * folders, field name and type pairs, file and folder update options, a batch file location and
 * the site to connect to. Each class maps its public fields to XML attributes and sits in its own
 * XML namespace, so XmlSerializer can read and write them. String fields start as "" so an unset
 * value still serializes as an empty attribute instead of being left out. Only SiteDetails carries
 * logic, a URL worked out from its credential settings and never stored.
 */
using App.Text;
using c;
using System.Xml;
using System.Xml.Serialization;

namespace Pelvera.SPListM.Updating.Model
{
    /// <summary>
    /// One column assignment for a file. Value and DisplayValue are kept apart, so the stored value
    /// and the shown text can differ.
    /// </summary>
    [XmlTypeAttribute(TypeName = "FileMetadata", Namespace = "http://schemas.pelvera.com/SPListM2007/rule/filemetadata")]
    public class FileMetadata
    {
        [XmlAttribute()]
        public string ColumnName = "";
        [XmlAttribute()]
        public string Value = "";
        [XmlAttribute()]
        public string InternalName = "";
        [XmlAttribute()]
        public string DisplayValue = "";

        /// <summary>
        /// XmlSerializer needs this parameterless constructor. The resets repeat the field
        /// initializers.
        /// </summary>
        public FileMetadata()
        {
            ColumnName = "";
            Value = "";
            InternalName = "";
            DisplayValue = "";
        }
        /// <summary>
        /// Arguments are stored as given. A null argument stays null, and XmlSerializer then leaves
        /// that attribute out.
        /// </summary>
        public FileMetadata(string columnNameValue, string valueValue, string internalNameValue, string displayValueValue)
        {
            ColumnName = columnNameValue;
            Value = valueValue;
            InternalName = internalNameValue;
            DisplayValue = displayValueValue;
        }
    }

    /// <summary>
    /// Same fields as FileMetadata, but under a different namespace, so folder entries don't
    /// deserialize as file entries.
    /// </summary>
    [XmlTypeAttribute(TypeName = "FolderMetadata", Namespace = "http://schemas.pelvera.com/SPListM2007/foldermetadata/")]
    public class FolderMetadata
    {
        [XmlAttribute()]
        public string ColumnName = "";
        [XmlAttribute()]
        public string Value = "";
        [XmlAttribute()]
        public string InternalName = "";
        [XmlAttribute()]
        public string DisplayValue = "";

        public FolderMetadata()
        {
            ColumnName = "";
            Value = "";
            InternalName = "";
            DisplayValue = "";
        }
        public FolderMetadata(string columnNameValue, string valueValue, string internalNameValue, string displayValueValue)
        {
            ColumnName = columnNameValue;
            Value = valueValue;
            InternalName = internalNameValue;
            DisplayValue = displayValueValue;
        }
	}

    /// <summary>
    /// Holds one display name and field type pair, not a collection.
    /// </summary>
    [XmlTypeAttribute(TypeName = "FieldNameCollection", Namespace = "http://schemas.pelvera.com/SPListM2007/fieldnamecollection/")]
    public class FieldNameCollection
    {
        [XmlAttribute()]
        public string DisplayName = "";
        [XmlAttribute()]
        public string FieldType = "";

        public FieldNameCollection()
        {
            DisplayName = "";
            FieldType = "";
        }
        public FieldNameCollection(string displayNameValue, string fieldTypeValue)
        {
            DisplayName = displayNameValue;
            FieldType = fieldTypeValue;
        }
    }

    [XmlTypeAttribute(TypeName = "FileOptions", Namespace = "http://schemas.pelvera.com/SPListM2007/fileoptions/")]
    public class FileOptions
    {
        /// <summary>
        /// Enum fields serialize as member names. Unset fields take the first member, so the
        /// defaults are DontOverwrite and LeaveAsIs.
        /// </summary>
        [XmlAttribute()]
        public ExistingFileSettingsOptions Option;
        [XmlAttribute()]
        public CheckedOutUserOptions UserCheckedOutAction;
        [XmlAttribute()]
        public bool VersionSuppressRequired;
        [XmlAttribute()]
        public string CheckInComments = "";
        [XmlAttribute()]
        public CheckInCommentOptions DefaultCheckInCommentOption;

        public enum ExistingFileSettingsOptions
        {
            DontOverwrite,
            Overwrite,
            CreateNewVersion
        }

        public enum CheckedOutUserOptions
        {
            LeaveAsIs,
            Overwrite,
            CheckIn
        }
    }

    [XmlTypeAttribute(TypeName = "FolderOptions", Namespace = "http://schemas.pelvera.com/SPListM2007/folderoptions/")]
    public class FolderOptions
    {
        [XmlAttribute()]
        public bool UpdateTopLevelOnly;
        [XmlAttribute()]
        public bool UpdateFolderStructureOnly;
        [XmlAttribute()]
        public bool UpdateRootFolderOnly;
        /// <summary>
        /// Only flag that defaults to true. If the attribute is missing when deserializing, the
        /// field keeps true.
        /// </summary>
        [XmlAttribute()]
        public bool UpdateWithFolderStructure = true;
        [XmlAttribute()]
        public bool UpdateFolderItems;
        [XmlAttribute()]
        public bool CreateUnavailableFolders;
    }

    [XmlTypeAttribute(TypeName = "BatchFileOptions", Namespace = "http://schemas.pelvera.com/SPListM2007/batchfile/")]
    public class BatchFileOptions
    {
        [XmlAttribute()]
        public string BatchFileName = "";
        [XmlAttribute()]
        public string BatchSheetName = "";
    }

    [XmlTypeAttribute(TypeName = "SiteDetails", Namespace = "http://schemas.pelvera.com/SPListM2007/sitedetails/")]
    public class SiteDetails
    {
        [XmlAttribute()]
        public string URL = "";
        /// <summary>
        /// Choosing SiteCredentialType.Current makes FullUrl ignore UserContextName.
        /// </summary>
        [XmlAttribute()]
        public SiteCredentialType UserContextType;
        [XmlAttribute()]
        public string UserContextName = "";
        [XmlAttribute()]
        public bool SaveCredential;
        [XmlAttribute()]
        public string DomainName = "";
        
        [XmlAttribute()]
        public string DestinationUrl = "";
        [XmlAttribute()]
        public string TargetLibraryUrl = "";
        /// <summary>
        /// XmlIgnore keeps this derived value out of the XML. It is recomputed on each read from
        /// UserContextType and UserContextName.
        /// </summary>
        [XmlIgnore()]
        public string FullUrl
        {
            get
            {
                if (UserContextType == SiteCredentialType.Current)
                {
                    return c.s.akq();
                }
                // With any other credential type, a non-empty name is passed to
                // CacheData.GetParentURL and the result is wrapped between two c.s values. An
                // empty name yields "". A null name is not caught here and goes on to
                // GetParentURL.
                string userName = UserContextName;
                if (userName != "")
                {
                    return c.s.akr() + CacheData.GetParentURL(userName) + c.s.aks();
                }
                return "";
            }
        }
    }
}
