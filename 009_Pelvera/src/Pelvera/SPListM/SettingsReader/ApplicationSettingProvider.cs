namespace Pelvera.SPListM.SettingsReader
{
    /// <summary>
    /// The action keywords of a metadata row's action cell and the reference values that mean the
    /// root folder or the library (Evaluation).
    /// </summary>
    internal static class ApplicationSettingProvider
    {
        internal const string InstanceCreationOptionCreateNew = "CreateNew";
        internal const string InstanceCreationOptionDelete = "Delete";
        internal const string InstanceCreationOptionUpdate = "Update";
        internal const string InstanceCreationOptionUpdateOrCreate = "UpdateOrCreate";
        internal const string MappingColumnDocLibraryValue = "Library";
        internal const string MappingColumnRootFolderValue = "RootFolder";
        internal const string SchemaParameterNameDeleteAttachments = "DeleteAttachments";
    }
}
