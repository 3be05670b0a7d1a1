/*
 * A user control that wraps one read-only, full-row-select grid and exposes it through IPageView.
 * The interface members are implemented explicitly and read or write the three public fields.
 * Callers holding the concrete type use the fields, and callers holding IPageView use the
 * properties.
 */
using System.ComponentModel;
using System.Windows.Forms;

namespace ActivityViews
{
    public partial class ActivityPageView : UserControl, IPageView
    {

        #region Declarations

        public string ViewName;
        public string DescriptionText;
        public bool LoadedFlag;

        #endregion

        #region Constructors

        public ActivityPageView()
        {
            InitializeComponent();

            ViewName = string.Empty;
            DescriptionText = string.Empty;
            LoadedFlag = false;
        }

        /// <summary>
        /// Takes the page name from the argument. The description starts empty and the load flag
        /// false, as in the parameterless constructor.
        /// </summary>
        public ActivityPageView(string pageViewName)
        {
            InitializeComponent();

            this.ViewName = pageViewName;
            this.DescriptionText = string.Empty;
            LoadedFlag = false;
        }

        #endregion

        #region Public Properties

        string IPageView.PageViewName
        {
            get { return ViewName; }
        }

        string IPageView.Description
        {
            get { return DescriptionText; }
            set { DescriptionText = value; }
        }

        bool IPageView.IsLoaded
        {
            get { return LoadedFlag; }
            set { LoadedFlag = value; }
        }

        /// <summary>
        /// Returns the grid built in InitializeComponent, typed as object; IPageView.ContentView
        /// passes it on unchanged.
        /// </summary>
        public object ContentGridHandle
        {
            get { return ContentGrid; }
        }

        public object ViewObject
        {
            get { return this; }
        }

        object IPageView.View
        {
            get { return ViewObject; }
        }

        object IPageView.ContentView
        {
            get { return ContentGridHandle; }
        }

        #endregion

    }
}
