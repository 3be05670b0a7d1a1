namespace Pelvera.SPListM.Updating
{
    /// <summary>
    /// A value as a field of the activity files (LibraryHandlerConcern): in double quotes, inner
    /// quotes doubled, so that a separator inside the value keeps the columns in line.
    /// </summary>
    internal static class TextFormatter
    {
        internal static string ToText(object value)
        {
            return "\"" + System.Convert.ToString(value).Replace("\"", "\"\"") + "\"";
        }
    }
}
