namespace ActivityViews
{
    /// <summary>
    /// Task view's naming, description and view container
    /// </summary>
    public interface IPageView
    {
        string PageViewName { get; }
        /// <summary>
        /// Gets or sets the view description, if available
        /// </summary>
        string Description { get; set; }
        /// <summary>
        /// Gets or sets the flag indicaate the view's loading status
        /// </summary>
        bool IsLoaded { get; set; }
        /// <summary>
        /// Gets the view panel
        /// </summary>
        object View { get; }
        /// <summary>
        /// Gets the target content container
        /// </summary>
        object ContentView { get; }
    }
}
