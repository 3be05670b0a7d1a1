/*
 * A WinForms user control that stacks a banner label on top, a bordered panel whose web browser
 * fills the middle, and a footer label docked at the bottom that starts hidden. The IBannerPage
 * texts read and write the two labels directly, while the IPageView name, description and loaded
 * flag live in three public fields. A host reaches the browser through Content or
 * IPageView.ContentView, and the control itself through View3 or IPageView.View.
 */
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace ActivityViews
{
    /// <summary>
    ///  BrowserPageView class
    /// </summary>
    public class BrowserPageView : UserControl, IBannerPage, IPageView
    {
        /// <summary>
        /// Set only by the constructors: empty with the parameterless one, otherwise the given
        /// name. IPageView exposes it read-only.
        /// </summary>
        public string PageName;
        public string DescriptionText;
        /// <summary>
        /// Only stored here. No code in this class sets it to true; callers flip it through
        /// IPageView.IsLoaded.
        /// </summary>
        public bool IsPageLoaded;

        /// <summary>
        /// InitializeComponent never assigns this, so Dispose skips it. The labels, panel and
        /// browser are released as child controls by base.Dispose.
        /// </summary>
        private System.ComponentModel.IContainer components = null;
        private System.Windows.Forms.WebBrowser ContentBrowserView;
        private System.Windows.Forms.Label NoteLabel;
        private System.Windows.Forms.Label ContentBanner;
        private System.Windows.Forms.Panel ContainerPanel;

        /// <summary>
        /// Public property PageViewName, returns the name of the page.
        /// </summary>
        string IPageView.PageViewName
        {
            get
            {
                return ( PageName );
            }
        }

        /// <summary>
        /// Public property BannerText, gets or sets the text displayed in the banner.
        /// </summary>
        string IBannerPage.BannerText
        {
            get
            {
                // Until a caller sets it, this returns the designer text "banner description".
                return ( ContentBanner.Text );
            }

            set
            {
                ContentBanner.Text = value;
            }
        }

        /// <summary>
        /// Public property FooterText, gets or sets the text displayed in the footer.
        /// </summary>
        string IBannerPage.FooterText
        {
            get
            {
                return ( NoteLabel.Text );
            }

            set
            {
                // The footer starts hidden, so the first assignment reveals it, even if the value
                // is empty. No setter here hides it again.
                NoteLabel.Visible = true;
                NoteLabel.Text = value;
            }
        }

        /// <summary>
        /// Public property Description, gets or sets the description of the page.
        /// </summary>
        string IPageView.Description
        {
            get
            {
                return ( DescriptionText );
            }
            set
            {
                DescriptionText = value;
            }
        }

        /// <summary>
        /// Public property IsLoaded, gets or sets the load status of the page.
        /// </summary>
        bool IPageView.IsLoaded
        {
            get
            {
                return ( IsPageLoaded );
            }
            set
            {
                IsPageLoaded = value;
            }
        }

        /// <summary>
        /// Public property Content, gets the browser handle.
        /// </summary>
        public object Content
        {
            get
            {
                // Returns the WebBrowser typed as object, so callers must cast it before
                // navigating or loading content.
                return ( ContentBrowserView );
            }
        }

        /// <summary>
        /// Public property View3, gets the handle for the BrowserPageView.
        /// </summary>
        public object View3
        {
            get
            {
                return ( this );
            }
        }

        /// <summary>
        /// IPageView.View, the page control itself.
        /// </summary>
        object IPageView.View
        {
            get
            {
                // Goes through View3, so both return this control instance.
                return ( View3 );
            }
        }

        /// <summary>
        /// IPageView.ContentView, the control that shows the content.
        /// </summary>
        object IPageView.ContentView
        {
            get
            {
                return ( Content );
            }
        }

        public BrowserPageView()
        {
            // Must run first, because the label and browser fields stay null until it creates
            // them.
            InitializeComponent();

            PageName = string.Empty;
            DescriptionText = string.Empty;

            IsPageLoaded = false;
        }

        public BrowserPageView( string pluriPageViewName )
        {
            InitializeComponent();

            PageName = pluriPageViewName;
            DescriptionText = string.Empty;

            IsPageLoaded = false;
        }

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        protected override void Dispose( bool disposing )
        {
            // The base call still runs when disposing is false or components is null.
            if ( disposing && ( components != null ) )
            {
                components.Dispose();
            }

            base.Dispose( disposing );
        }

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.ContentBrowserView = new System.Windows.Forms.WebBrowser();
            this.NoteLabel = new System.Windows.Forms.Label();
            this.ContentBanner = new System.Windows.Forms.Label();
            this.ContainerPanel = new System.Windows.Forms.Panel();
            this.ContainerPanel.SuspendLayout();
            this.SuspendLayout();
            // 
            // ContentBrowserView
            // 
            this.ContentBrowserView.AllowWebBrowserDrop = false;
            this.ContentBrowserView.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ContentBrowserView.IsWebBrowserContextMenuEnabled = false;
            this.ContentBrowserView.Location = new System.Drawing.Point( 0, 0 );
            this.ContentBrowserView.MinimumSize = new System.Drawing.Size( 20, 20 );
            this.ContentBrowserView.Name = "ContentBrowserView";
            this.ContentBrowserView.Size = new System.Drawing.Size( 451, 169 );
            this.ContentBrowserView.TabIndex = 0;
            // 
            // NoteLabel
            // 
            this.NoteLabel.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.NoteLabel.Location = new System.Drawing.Point( 3, 211 );
            this.NoteLabel.Name = "NoteLabel";
            this.NoteLabel.Size = new System.Drawing.Size( 453, 17 );
            this.NoteLabel.TabIndex = 5;
            this.NoteLabel.Text = "Note:";
            this.NoteLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.NoteLabel.Visible = false;
            // 
            // ContentBanner
            // 
            this.ContentBanner.Dock = System.Windows.Forms.DockStyle.Top;
            this.ContentBanner.Location = new System.Drawing.Point( 3, 3 );
            this.ContentBanner.Name = "ContentBanner";
            this.ContentBanner.Size = new System.Drawing.Size( 453, 37 );
            this.ContentBanner.TabIndex = 4;
            this.ContentBanner.Text = "banner description";
            // 
            // ContainerPanel
            // 
            this.ContainerPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.ContainerPanel.Controls.Add( this.ContentBrowserView );
            this.ContainerPanel.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ContainerPanel.Location = new System.Drawing.Point( 3, 40 );
            this.ContainerPanel.Name = "ContainerPanel";
            this.ContainerPanel.Size = new System.Drawing.Size( 453, 171 );
            this.ContainerPanel.TabIndex = 6;
            // 
            // BrowserPageView
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF( 6F, 13F );
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add( this.ContainerPanel );
            this.Controls.Add( this.NoteLabel );
            this.Controls.Add( this.ContentBanner );
            this.Font = new System.Drawing.Font( "Tahoma", 8.25F, System.Drawing.FontStyle.Regular,
                System.Drawing.GraphicsUnit.Point, ( (byte)( 0 ) ) );
            this.Name = "ActivityPageBrowserView";
            this.Padding = new System.Windows.Forms.Padding( 3 );
            this.Size = new System.Drawing.Size( 459, 231 );
            this.ContainerPanel.ResumeLayout( false );
            this.ResumeLayout( false );
        }
    }
}
