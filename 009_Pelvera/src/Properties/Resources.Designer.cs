namespace Pelvera.SPListM.Properties
{
    /// <summary>
    /// The engine's resource strings (Properties/Resources.resx): the file and folder updater's rule
    /// syntax and column names, and the link file template read by key through ResourceManager.
    /// </summary>
    internal class Resources
    {
        private static System.Resources.ResourceManager resourceMan;
        private static System.Globalization.CultureInfo resourceCulture;

        internal static System.Resources.ResourceManager ResourceManager
        {
            get
            {
                if (resourceMan == null)
                    resourceMan = new System.Resources.ResourceManager("Pelvera.SPListM.Updating.Properties.Resources", typeof(Resources).Assembly);
                return resourceMan;
            }
        }

        internal static System.Globalization.CultureInfo Culture
        {
            get { return resourceCulture; }
            set { resourceCulture = value; }
        }

        internal static string ADMIN_STRING { get { return ResourceManager.GetString("ADMIN_STRING", resourceCulture); } }
        internal static string AND_MODIFIED_COLUMN { get { return ResourceManager.GetString("AND_MODIFIED_COLUMN", resourceCulture); } }
        internal static string AND_MODIFIEDBY_COLUMN { get { return ResourceManager.GetString("AND_MODIFIEDBY_COLUMN", resourceCulture); } }
        internal static string APP_ROOT_FOLDER_PATH_COLUMN { get { return ResourceManager.GetString("APP_ROOT_FOLDER_PATH_COLUMN", resourceCulture); } }
        internal static string APPROVALSTATUS_COLUMN { get { return ResourceManager.GetString("APPROVALSTATUS_COLUMN", resourceCulture); } }
        internal static string CLOSE_ROUNDBRACE { get { return ResourceManager.GetString("CLOSE_ROUNDBRACE", resourceCulture); } }
        internal static string COLUMNNAME_DISPALY_SUFFIX { get { return ResourceManager.GetString("COLUMNNAME_DISPALY_SUFFIX", resourceCulture); } }
        internal static string CONDITION_RELATION_STRING { get { return ResourceManager.GetString("CONDITION_RELATION_STRING", resourceCulture); } }
        internal static string CONTAINS_OPERATOR { get { return ResourceManager.GetString("CONTAINS_OPERATOR", resourceCulture); } }
        internal static string CONTAINS_OR_OPERATOR { get { return ResourceManager.GetString("CONTAINS_OR_OPERATOR", resourceCulture); } }
        internal static string CREATED_COLUMN { get { return ResourceManager.GetString("CREATED_COLUMN", resourceCulture); } }
        internal static string CREATEDBY_COLUMN { get { return ResourceManager.GetString("CREATEDBY_COLUMN", resourceCulture); } }
        internal static string DATE_TIME_FORMAT { get { return ResourceManager.GetString("DATE_TIME_FORMAT", resourceCulture); } }
        internal static string DATETIME_VALUE { get { return ResourceManager.GetString("DATETIME_VALUE", resourceCulture); } }
        internal static string DOESNOTCONTAIN_OPERATOR { get { return ResourceManager.GetString("DOESNOTCONTAIN_OPERATOR", resourceCulture); } }
        internal static string DOESNOTCONTAINS_ROUNDBRACES_OPERATOR { get { return ResourceManager.GetString("DOESNOTCONTAINS_ROUNDBRACES_OPERATOR", resourceCulture); } }
        internal static string DOESNOTEQUAL_OPERATOR { get { return ResourceManager.GetString("DOESNOTEQUAL_OPERATOR", resourceCulture); } }
        internal static string ENDSWITH_OPERATOR { get { return ResourceManager.GetString("ENDSWITH_OPERATOR", resourceCulture); } }
        internal static string EQUALS_OPERATOR { get { return ResourceManager.GetString("EQUALS_OPERATOR", resourceCulture); } }
        internal static string FILE_NAME_COLUMN { get { return ResourceManager.GetString("FILE_NAME_COLUMN", resourceCulture); } }
        internal static string FILE_NAME_FIELD { get { return ResourceManager.GetString("FILE_NAME_FIELD", resourceCulture); } }
        internal static string FILE_NAME_TEXT { get { return ResourceManager.GetString("FILE_NAME_TEXT", resourceCulture); } }
        internal static string FILE_UNIQUE_RESOURCE_COULUMN { get { return ResourceManager.GetString("FILE_UNIQUE_RESOURCE_COULUMN", resourceCulture); } }
        internal static string FILE_UNIQUE_RESOURCE_INTERNAL_COULUMN { get { return ResourceManager.GetString("FILE_UNIQUE_RESOURCE_INTERNAL_COULUMN", resourceCulture); } }
        internal static string FILEFOLDER_UPDATE_SUBRULE_EXCEPTION_MESSAGE { get { return ResourceManager.GetString("FILEFOLDER_UPDATE_SUBRULE_EXCEPTION_MESSAGE", resourceCulture); } }
        internal static string FILEFOLDER_UPDATE_SUBRULE_EXCEPTION_MESSAGE1 { get { return ResourceManager.GetString("FILEFOLDER_UPDATE_SUBRULE_EXCEPTION_MESSAGE1", resourceCulture); } }
        internal static string FILES_UNIQUE_RESOURCE_INTERNAL_COULUMN { get { return ResourceManager.GetString("FILES_UNIQUE_RESOURCE_INTERNAL_COULUMN", resourceCulture); } }
        internal static string FILTER_COMBINERULE_DATATYPE_ERROR { get { return ResourceManager.GetString("FILTER_COMBINERULE_DATATYPE_ERROR", resourceCulture); } }
        internal static string FILTER_COMBINERULE_DATATYPE_SPACE { get { return ResourceManager.GetString("FILTER_COMBINERULE_DATATYPE_SPACE", resourceCulture); } }
        internal static string FOLDER_CREATED_COLUMN { get { return ResourceManager.GetString("FOLDER_CREATED_COLUMN", resourceCulture); } }
        internal static string FOLDER_MODIFIED_COLUMN { get { return ResourceManager.GetString("FOLDER_MODIFIED_COLUMN", resourceCulture); } }
        internal static string FOLDER_NAME_TEXT { get { return ResourceManager.GetString("FOLDER_NAME_TEXT", resourceCulture); } }
        internal static string FOLDER_PATH_COLUMN { get { return ResourceManager.GetString("FOLDER_PATH_COLUMN", resourceCulture); } }
        internal static string FOLDER_UNIQUE_RESOURCE_COULUMN { get { return ResourceManager.GetString("FOLDER_UNIQUE_RESOURCE_COULUMN", resourceCulture); } }
        internal static string FOLDERS_UNIQUE_RESOURCE_INTERNAL_COULUMN { get { return ResourceManager.GetString("FOLDERS_UNIQUE_RESOURCE_INTERNAL_COULUMN", resourceCulture); } }
        internal static string IMPORT_APPENDSTRING { get { return ResourceManager.GetString("IMPORT_APPENDSTRING", resourceCulture); } }
        internal static string IMPORT_COLUMN_SUFFIX { get { return ResourceManager.GetString("IMPORT_COLUMN_SUFFIX", resourceCulture); } }
        internal static string IN_FILTER_INFO { get { return ResourceManager.GetString("IN_FILTER_INFO", resourceCulture); } }
        internal static string IN_RULE_INFO { get { return ResourceManager.GetString("IN_RULE_INFO", resourceCulture); } }
        internal static string IN_RULE_STRING_INFO { get { return ResourceManager.GetString("IN_RULE_STRING_INFO", resourceCulture); } }
        internal static string INTEGER_VALUE { get { return ResourceManager.GetString("INTEGER_VALUE", resourceCulture); } }
        internal static string MODIFIED_COLUMN { get { return ResourceManager.GetString("MODIFIED_COLUMN", resourceCulture); } }
        internal static string MODIFIEDBY_COLUMN { get { return ResourceManager.GetString("MODIFIEDBY_COLUMN", resourceCulture); } }
        internal static string NAME_EQUALS_SEPERATOR { get { return ResourceManager.GetString("NAME_EQUALS_SEPERATOR", resourceCulture); } }
        internal static string NAME_LIKE_SEPERATOR { get { return ResourceManager.GetString("NAME_LIKE_SEPERATOR", resourceCulture); } }
        internal static string NAME_OPERATOR_SEPERATOR { get { return ResourceManager.GetString("NAME_OPERATOR_SEPERATOR", resourceCulture); } }
        internal static string NAME_QUOTE_CHAR { get { return ResourceManager.GetString("NAME_QUOTE_CHAR", resourceCulture); } }
        internal static string NUMBER_VALUE { get { return ResourceManager.GetString("NUMBER_VALUE", resourceCulture); } }
        internal static string PROPERTIES_INTERNAL_FILE_NAME_COLUMN { get { return ResourceManager.GetString("PROPERTIES_INTERNAL_FILE_NAME_COLUMN", resourceCulture); } }
        internal static string PROPERTIES_INTERNAL_FILE_PATH_COLUMN { get { return ResourceManager.GetString("PROPERTIES_INTERNAL_FILE_PATH_COLUMN", resourceCulture); } }
        internal static string PROPERTIES_INTERNAL_FOLDER_NAME_COLUMN { get { return ResourceManager.GetString("PROPERTIES_INTERNAL_FOLDER_NAME_COLUMN", resourceCulture); } }
        internal static string PROPERTIES_INTERNAL_FOLDER_PATH_COLUMN { get { return ResourceManager.GetString("PROPERTIES_INTERNAL_FOLDER_PATH_COLUMN", resourceCulture); } }
        internal static string QUOTE_CHAR { get { return ResourceManager.GetString("QUOTE_CHAR", resourceCulture); } }
        internal static string RULE_VALUE_SEPERATOR { get { return ResourceManager.GetString("RULE_VALUE_SEPERATOR", resourceCulture); } }
        internal static string STARTSWITH_OPERATOR { get { return ResourceManager.GetString("STARTSWITH_OPERATOR", resourceCulture); } }
        internal static string VALUE_COLUMNS { get { return ResourceManager.GetString("VALUE_COLUMNS", resourceCulture); } }
        internal static string VALUE_PREFIX_STRING { get { return ResourceManager.GetString("VALUE_PREFIX_STRING", resourceCulture); } }
        internal static string VALUE_SUFFIX_STRING { get { return ResourceManager.GetString("VALUE_SUFFIX_STRING", resourceCulture); } }
        internal static string WILDCARD_CHAR { get { return ResourceManager.GetString("WILDCARD_CHAR", resourceCulture); } }
        internal static string CannotModifyANewServerItem { get { return ResourceManager.GetString("CannotModifyANewServerItem", resourceCulture); } }
    }
}
