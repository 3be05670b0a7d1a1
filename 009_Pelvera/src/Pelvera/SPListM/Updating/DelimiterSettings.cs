namespace Pelvera.SPListM.Updating
{
    /// <summary>
    /// The field separator of the activity files: the list separator of the user's regional
    /// settings (as 005's export uses); empty means the default separator.
    /// </summary>
    internal static class DelimiterSettings
    {
        internal static string GetFieldSeparator()
        {
            return System.Globalization.CultureInfo.CurrentCulture.TextInfo.ListSeparator;
        }
    }
}
