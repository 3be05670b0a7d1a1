/*
 * A WinForms user control that puts a read-only DataGridView between a top banner label and a
 * bottom footer label that starts hidden. The grid uses full-row single selection, hides row
 * headers, blocks adding and deleting rows, and wraps cell text so rows grow with their content.
 * The banner and footer properties read and write the labels. Name, description and loaded state
 * are kept in private fields behind the explicit IPageView members. Hosts reach the grid either
 * through the public ContentGrid field or through Content and IPageView.ContentView, which return
 * it as object.
 */
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace ActivityViews
{
    /// <summary>
    /// GridPageView class
    /// </summary>
    public class GridPageView : UserControl, IBannerPage, IPageView
    {
        private System.ComponentModel.IContainer components = null;
        /// <summary>
        /// Public, so hosts can add columns and rows directly without casting Content. It is null
        /// until InitializeComponent runs.
        /// </summary>
        public System.Windows.Forms.DataGridView ContentGrid;

        private System.Windows.Forms.Label ContentBanner;
        private System.Windows.Forms.Label NoteLabel;

        /// <summary>
        /// Fixed at construction, since IPageView.PageViewName has only a getter.
        /// </summary>
        private string PageViewName;
        private string PageDescription;
        /// <summary>
        /// Starts false. Only the IPageView.IsLoaded setter changes it.
        /// </summary>
        private bool   IsContentLoaded;

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        protected override void Dispose( bool disposing )
        {
            // components is never assigned, so this branch is skipped. The grid and labels are
            // released as child controls through base.Dispose.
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
            DataGridViewCellStyle dataGridViewCellStyle1 = new DataGridViewCellStyle();
            DataGridViewCellStyle dataGridViewCellStyle2 = new DataGridViewCellStyle();
            DataGridViewCellStyle dataGridViewCellStyle3 = new DataGridViewCellStyle();
            DataGridViewCellStyle dataGridViewCellStyle4 = new DataGridViewCellStyle();
            DataGridViewCellStyle dataGridViewCellStyle5 = new DataGridViewCellStyle();
            this.ContentGrid = new System.Windows.Forms.DataGridView();
            this.ContentBanner = new System.Windows.Forms.Label();
            this.NoteLabel = new System.Windows.Forms.Label();
            ( (System.ComponentModel.ISupportInitialize)( this.ContentGrid ) ).BeginInit();
            this.SuspendLayout();
            // 
            // ContentGrid
            // 
            this.ContentGrid.AllowUserToAddRows = false;
            this.ContentGrid.AllowUserToDeleteRows = false;
            dataGridViewCellStyle1.BackColor = System.Drawing.Color.WhiteSmoke;
            this.ContentGrid.AlternatingRowsDefaultCellStyle = dataGridViewCellStyle1;
            this.ContentGrid.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders;
            dataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft;
            dataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle2.Font = new System.Drawing.Font( "Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular,
                System.Drawing.GraphicsUnit.Point, ( (byte)( 0 ) ) );
            dataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.ContentGrid.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle2;
            this.ContentGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            dataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft;
            dataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle3.Font = new System.Drawing.Font( "Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular,
                System.Drawing.GraphicsUnit.Point, ( (byte)( 0 ) ) );
            dataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle3.Padding = new System.Windows.Forms.Padding( 3, 2, 3, 2 );
            dataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.ContentGrid.DefaultCellStyle = dataGridViewCellStyle3;
            this.ContentGrid.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ContentGrid.GridColor = System.Drawing.SystemColors.Control;
            this.ContentGrid.Location = new System.Drawing.Point( 3, 42 );
            this.ContentGrid.MultiSelect = false;
            this.ContentGrid.Name = "ContentGridView";
            this.ContentGrid.ReadOnly = true;
            dataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle4.Font = new System.Drawing.Font( "Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular,
                System.Drawing.GraphicsUnit.Point, ( (byte)( 0 ) ) );
            dataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.ContentGrid.RowHeadersDefaultCellStyle = dataGridViewCellStyle4;
            this.ContentGrid.RowHeadersVisible = false;
            this.ContentGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders;
            dataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft;
            dataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.ContentGrid.RowsDefaultCellStyle = dataGridViewCellStyle5;
            this.ContentGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.ContentGrid.Size = new System.Drawing.Size( 453, 169 );
            this.ContentGrid.StandardTab = true;
            this.ContentGrid.TabIndex = 1;
            // 
            // ContentBanner
            // 
            this.ContentBanner.Dock = System.Windows.Forms.DockStyle.Top;
            this.ContentBanner.Location = new System.Drawing.Point( 3, 5 );
            this.ContentBanner.Name = "ContentBanner";
            this.ContentBanner.Size = new System.Drawing.Size( 453, 37 );
            this.ContentBanner.TabIndex = 2;
            this.ContentBanner.Text = "banner description";
            // 
            // NoteLabel
            // 
            this.NoteLabel.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.NoteLabel.Location = new System.Drawing.Point( 3, 211 );
            this.NoteLabel.Name = "NoteLabel";
            this.NoteLabel.Size = new System.Drawing.Size( 453, 17 );
            this.NoteLabel.TabIndex = 3;
            this.NoteLabel.Text = "Note:";
            this.NoteLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.NoteLabel.Visible = false;
            // 
            // GridPageView
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF( 6F, 13F );
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add( this.ContentGrid );
            this.Controls.Add( this.NoteLabel );
            this.Controls.Add( this.ContentBanner );
            this.Name = "AdvancedActivityPageView";
            this.Padding = new System.Windows.Forms.Padding( 3, 5, 3, 3 );
            this.Size = new System.Drawing.Size( 459, 231 );
            ( (System.ComponentModel.ISupportInitialize)( this.ContentGrid ) ).EndInit();
            this.ResumeLayout( false );
        }

        /// <summary>
        /// GridPageView constructor
        /// </summary>
        public GridPageView()
        {
            // Must come first, because ContentGrid and both labels are created here and every
            // property below dereferences them.
            InitializeComponent();

            PageViewName = string.Empty;
            PageDescription = string.Empty;

            IsContentLoaded = false;
        }

        /// <summary>
        /// GridPageView constructor
        /// </summary>
        public GridPageView( string pluriPageViewName )
        {
            InitializeComponent();

            // A null argument is stored as is. PageViewName then returns null, not the empty
            // string the parameterless constructor gives.
            PageViewName = pluriPageViewName;
            PageDescription = string.Empty;

            IsContentLoaded = false;
        }

        /// <summary>
        /// Public property BannerText sets and gets the banner text
        /// </summary>
        string IBannerPage.BannerText
        {
            get
            {
                // Returns "banner description" until a caller assigns text.
                return ( ContentBanner.Text );
            }

            set
            {
                ContentBanner.Text = value;
            }
        }

        /// <summary>
        /// Public property PageViewName returns the page name
        /// </summary>
        string IPageView.PageViewName
        {
            get
            {
                return ( PageViewName );
            }
        }

        /// <summary>
        /// Public property PageDescription sets and gets the page description
        /// </summary>
        string IPageView.Description
        {
            get
            {
                return ( PageDescription );
            }
            set
            {
                // Only stored. Nothing in this class displays the description.
                PageDescription = value;
            }
        }

        /// <summary>
        /// Public property IsLoaded sets and gets the status of the page load
        /// </summary>
        bool IPageView.IsLoaded
        {
            get
            {
                return ( IsContentLoaded );
            }
            set
            {
                IsContentLoaded = value;
            }
        }

        /// <summary>
        /// Public property Content returns the handle for the ContentGrid
        /// </summary>
        public object Content
        {
            get
            {
                // The same instance as the public ContentGrid field, typed as object.
                return ( ContentGrid );
            }
        }

        /// <summary>
        /// Public property View2 returns the handle for the GridPageView control
        /// </summary>
        public object View2
        {
            get
            {
                // Returns this control, which IPageView.View forwards.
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
                return ( View2 );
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

        /// <summary>
        /// Public property FooterText sets and gets the footer text
        /// </summary>
        string IBannerPage.FooterText
        {
            get
            {
                return ( NoteLabel.Text );
            }

            set
            {
                // The label is hidden at start, so assigning any text, even empty, makes the
                // footer row take space. The footer stays visible afterward.
                NoteLabel.Visible = true;
                NoteLabel.Text = value;
            }
        }
    }
}
