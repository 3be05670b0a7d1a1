/*
 * Adds an editable banner line and footer line to a page view.
 */
namespace ActivityViews
{
    public interface IBannerPage : IPageView
    {
        string BannerText { get; set; }
        string FooterText { get; set; }
    }
}
