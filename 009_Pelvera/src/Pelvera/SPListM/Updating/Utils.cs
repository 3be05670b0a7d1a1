/*
 * Supplies the updating module's fixed strings (column names, CSV and tab-separated row formats,
 * error texts, logger method names), plus the machine name and UTC offset, read fresh on each
 * call.
 */
namespace Pelvera.SPListM.Updating
{
    /// <summary>
    /// Column names, formats and texts of the metadata, lookup and items-to-update files (TaskSettings,
    /// UpdateItems). A metadata or lookup file names its items in the Path column (TargetPath).
    /// </summary>
    internal static class Utils
    {
        internal static string ColumnName() { return "ColumnName"; }
        /// <summary>
        /// Each of the three arguments is wrapped in double quotes and joined by commas, so
        /// ("a","b","c") gives "a","b","c".
        /// </summary>
        internal static string CSVColumnFormat() { return "\"{0}\",\"{1}\",\"{2}\""; }
        internal static string CSVDataTarget() { return "MetadataData"; }
        internal static string Error_LookupFileContainInvalidColumns() { return "The lookup file has no Path column."; }
        internal static string Error_LookupFileContainOnlyFileName() { return "The lookup file has only the Path column: it needs at least one more."; }
        internal static string Error_MetadataFileInvalidColumns() { return "The metadata file has no Path column: "; }
        /// <summary>
        /// Only arguments 0, 2 and 4 are used, so string.Format needs at least five arguments or it
        /// throws; ("a","b","c","d","e") gives a, c and e separated by tabs.
        /// </summary>
        internal static string ExcelColumnFormat() { return "{0}\t{2}\t{4}"; }
        internal static string ExcelDataTarget() { return "Spreadsheet"; }
        internal static string FilePath() { return "FilePath"; }
        /// <summary>
        /// Two logger names share this value, so log lines from both look the same; the same holds
        /// for the two "Read" names below.
        /// </summary>
        internal static string LoggerMethodCompareBatch() { return "LoadSavedItems"; }
        internal static string LoggerMethodDataTableSource() { return "ReadPage"; }
        internal static string LoggerMethodFilename() { return "LoadSavedItems"; }
        internal static string LoggerMethodFilenameExceptionSource() { return "Read"; }
        internal static string LoggerMethodFileSource() { return "Read"; }
        internal static string LoggerMethodGetRowCount() { return "GetTotalRowCount"; }
        internal static string LoggerMethodSaveFileName() { return "CSVSave"; }
        internal static string ModifiedBy() { return "ModifiedBy"; }
        /// <summary>
        /// Unlike the other "Ex" pairs, this one differs from its plain form by the space.
        /// </summary>
        internal static string ModifiedByEx() { return "Modified By"; }
        internal static string ModuleName() { return "Updating"; }
        internal static string RowNumber() { return "RowNumber"; }
        internal static string TargetName() { return "Name"; }
        internal static string TargetNameEx() { return "Name"; }
        internal static string TargetPath() { return "Path"; }
        /// <summary>
        /// Both path names return "Path", and both name methods return "Name".
        /// </summary>
        internal static string TargetPathEx() { return "Path"; }
        /// <summary>
        /// This machine's offset from UTC, for example "01:00:00".
        /// </summary>
        internal static string GetNATimeDifference() { return System.TimeZoneInfo.Local.GetUtcOffset(System.DateTime.Now).ToString(); }
        internal static string MyComputerName() { return System.Environment.MachineName; }
    }
}
