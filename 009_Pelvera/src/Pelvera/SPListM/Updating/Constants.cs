/*
 * Collects the constant strings the column mapping uses: SharePoint field types and field names,
 * text matching its class and method names, and two English error messages.
 */
namespace Pelvera.SPListM.Updating
{
    /// <summary>
    /// Field names, excluded column names and log names of the column mapping (eVnf1Z).
    /// </summary>
    internal static class Constants
    {
        internal const string AudienceFieldType = "TargetTo";
        internal const string ChoiceFieldType = "Choice";
        internal const string ClassName = "eVnf1Z";
        internal const string CollectExcludedColumnsMethod = "CollectExcludedColumns";
        internal const string CollectSystemFieldsMethod = "CollectSystemFields";
        internal const string IsSystemFieldMethod = "IsSystemField";
        internal const string LoadFieldsMethod = "LoadFields";
        internal const string MapColumnsMethod = "MapColumns";
        internal const string MultiChoiceFieldType = "MultiChoice";
        internal const string Name = "Name";
        internal const string Path = "Path";
        /// <summary>
        /// Has the same value as Literal.SPListEx, so both classes name the same field.
        /// </summary>
        internal const string PrimaryFieldName = "FileLeafRef";
        internal const string SecondaryFieldName = "FileRef";
        internal const string StoreChoiceValuesMethod = "StoreChoiceValues";

        internal static class Localization
        {
            /// <summary>
            /// The leading space separates it from the text placed before it, as in "Title" + this.
            /// </summary>
            internal const string MetadataColumnAlreadyMapped = " is already mapped to another metadata column.";
            internal const string MetadataSourceColumnMappingError = "The metadata file's columns could not be mapped to the list's fields.";
        }
    }
}
