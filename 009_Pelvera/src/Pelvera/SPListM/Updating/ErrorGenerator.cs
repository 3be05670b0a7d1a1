namespace Pelvera.SPListM.Updating
{
    /// <summary>
    /// Formats values for error messages.
    /// </summary>
    internal static class ErrorGenerator
    {
        /// <summary>
        /// The path of a rejected file, quoted after the message.
        /// </summary>
        internal static string FormatPath(string path)
        {
            return " \"" + path + "\"";
        }
    }
}
