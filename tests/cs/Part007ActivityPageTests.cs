/*
 * Builds four kinds of page view and hands them to a PageView through its ITaskActivityViewer
 * interface. It then adds each page's View to a form and checks that the view contains the page's
 * content control. It also checks a page name, and that the filterable page's error and success
 * buttons carry images.
 */
using System.Collections.Generic;
using System.Windows.Forms;
using ActivityViews;
using App.Core;
using Xunit;

public class Part007ActivityPageTests
{
    [Fact]
    public void AViewerHostsEachPageAndItsContent()
    {
        FilterableActivityPageView filterable = new FilterableActivityPageView("Errors");
        List<IPageView> pages = new List<IPageView> { new ActivityPageView("Summary"), new GridPageView("Items"), new BrowserPageView("Report"), filterable };
        ITaskActivityViewer viewer = new PageView();
        viewer.TaskActivityPages = pages;
        using (Form form = new Form())
        {
            foreach (IPageView page in viewer.TaskActivityPages)
            {
                // The View is typed loosely enough to need a cast to Control before it can be
                // parented or searched.
                form.Controls.Add((Control)page.View);
                Assert.True(((Control)page.View).Contains((Control)page.ContentView));
            }
            Assert.Equal("Report", pages[2].PageViewName);
            // The filter controls come through IFilterableActivityPage and are cast to
            // ToolStripButton to reach Image.
            Assert.NotNull(((ToolStripButton)((IFilterableActivityPage)filterable).ErrorControl).Image);
            Assert.NotNull(((ToolStripButton)((IFilterableActivityPage)filterable).SuccessControl).Image);
        }
    }
}
