/*
 * Banner page that also exposes a filter control and four status toggles as untyped objects.
 */
namespace ActivityViews
{
    public interface IFilterableActivityPage : IBannerPage, IPageView
    {
        object FilterControl { get; }
        object ErrorControl { get; }
        object WarningControl { get; }
        object IgnoredControl { get; }
        object SuccessControl { get; }
    }
}
