/*
 * Hosts a read-only grid below a banner label and a toolbar of four checkable status buttons and a
 * group-by combo, and exposes them through IFilterableActivityPage. All interface members are
 * explicit, so they are reached only through an interface reference, and the controls come back as
 * plain objects. The page name is fixed at construction, while the description and loaded flag are
 * only stored for whoever sets them.
 */
using System;
using System.ComponentModel;
using System.Windows.Forms;
using Pelvera.SPListM;

namespace ActivityViews
{
    /// <summary>
    /// Implements <see cref="IFilterableActivityPage"/>
    /// </summary>
    public partial class FilterableActivityPageView : UserControl, IFilterableActivityPage
    {

        #region Constructors
        public FilterableActivityPageView()
        {
            InitializeComponent();

            this.pageViewName = string.Empty;
            description = string.Empty;
            isLoaded = false;

            // Index 1 is "Reference", the second of the two items InitializeComponent adds, so the
            // combo must be filled before this line runs.
            contentFilterCombo.SelectedIndex = 1;
        }

        /// <summary>
        /// Unlike the default constructor, this one leaves the combo with no item selected.
        /// </summary>
        public FilterableActivityPageView(string pageViewName)
        {
            InitializeComponent();

            this.pageViewName = pageViewName;
            description = string.Empty;
            isLoaded = false;
        }
        #endregion Constructors


        #region Private Fields
        string pageViewName = null;
        string description = null;
        bool isLoaded = false;
        #endregion Private Fields

        #region IFilterableActivityPage Members
        object IFilterableActivityPage.ErrorControl
        {
            get { return errorsButton; }
        }

        object IFilterableActivityPage.FilterControl
        {
            get { return contentFilterCombo; }
        }

        object IFilterableActivityPage.IgnoredControl
        {
            get { return ignoredButton; }
        }

        object IFilterableActivityPage.SuccessControl
        {
            get { return successButton; }
        }

        object IFilterableActivityPage.WarningControl
        {
            get { return warningsButton; }
        }
        #endregion

        #region IPageView Members

        string IBannerPage.BannerText
        {
            get { return contentBanner.Text; }
            set { contentBanner.Text = value; }
        }

        string IPageView.PageViewName
        {
            get { return pageViewName; }
        }

        string IPageView.Description
        {
            get { return description; }
            set { description = value; }
        }

        bool IPageView.IsLoaded
        {
            get { return isLoaded; }
            set { isLoaded = value; }
        }

        /// <summary>
        /// Returns the control itself, while ContentView returns only its grid.
        /// </summary>
        object IPageView.View
        {
            get { return View4; }
        }

        object IPageView.ContentView
        {
            get { return ContentView2; }
        }

        #endregion

        /// <summary>
        /// Keeps the "Group by:" caption shown or hidden together with the combo.
        /// </summary>
        private void ContentFilterCombo_VisibleChanged(object sender, EventArgs e)
        {
            groupByLabel.Visible = contentFilterCombo.Visible;
        }

        /// <summary>
        /// No footer: reads give an empty string and writes are dropped.
        /// </summary>
        string IBannerPage.FooterText
        {
            get { return ""; }
            set { }
        }
    }
}
