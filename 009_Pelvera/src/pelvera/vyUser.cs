namespace pelvera
{
    /// <summary>
    /// The user who saves a task's item list.
    /// </summary>
    internal static class vyUser
    {
        internal static string GetCurrentUser()
        {
            return System.Environment.UserName;
        }
    }
}
