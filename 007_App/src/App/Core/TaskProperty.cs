/*
 * Holds one task property as a mutable name-value pair.
 */
namespace App.Core
{
    /// <summary>
    /// Property key-name pair structure
    /// </summary>
    public struct TaskProperty
    {
        #region Public Fields
        public string Name;
        public string Value;
        #endregion

        #region Constructors
        /// <summary>
        /// The key argument fills Name and the name argument fills Value.
        /// </summary>
        public TaskProperty(string key, string name)
        {
            Name = key;
            Value = name;
        }

        #endregion
    }
}
