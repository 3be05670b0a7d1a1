namespace ActivityViews
{
    public partial class FilterableActivityPageView : System.Windows.Forms.UserControl, ActivityViews.IFilterableActivityPage
    {
        System.ComponentModel.IContainer components;
        System.Windows.Forms.Panel topPanel;
        System.Windows.Forms.Label contentBanner;
        public System.Windows.Forms.DataGridView contentGrid;
        System.Windows.Forms.ToolStrip filterToolBar;
        System.Windows.Forms.ToolStripButton errorsButton;
        System.Windows.Forms.ToolStripButton warningsButton;
        System.Windows.Forms.ToolStripButton ignoredButton;
        System.Windows.Forms.ToolStripButton successButton;
        System.Windows.Forms.ToolStripComboBox contentFilterCombo;
        System.Windows.Forms.ToolStripLabel groupByLabel;
        public object ContentView2
        {
            get {
                return contentGrid;
            }
        }
        public object View4
        {
            get {
                return this;
            }
        }
        protected override void Dispose(bool disposing)
        {
            if ((disposing && components != null)) {
                components.Dispose();
            }
            base.Dispose(disposing);
        }
        void InitializeComponent()
        {
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle2 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle3 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle4 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle5 = new System.Windows.Forms.DataGridViewCellStyle();
            this.topPanel = new System.Windows.Forms.Panel();
            this.contentBanner = new System.Windows.Forms.Label();
            this.contentGrid = new System.Windows.Forms.DataGridView();
            this.filterToolBar = new System.Windows.Forms.ToolStrip();
            this.errorsButton = new System.Windows.Forms.ToolStripButton();
            this.warningsButton = new System.Windows.Forms.ToolStripButton();
            this.ignoredButton = new System.Windows.Forms.ToolStripButton();
            this.successButton = new System.Windows.Forms.ToolStripButton();
            this.contentFilterCombo = new System.Windows.Forms.ToolStripComboBox();
            this.groupByLabel = new System.Windows.Forms.ToolStripLabel();
            this.topPanel.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.contentGrid)).BeginInit();
            this.filterToolBar.SuspendLayout();
            this.SuspendLayout();
            //
            // TopPanel
            //
            this.topPanel.Controls.Add(this.contentBanner);
            this.topPanel.Dock = System.Windows.Forms.DockStyle.Top;
            this.topPanel.Location = new System.Drawing.Point(3, 3);
            this.topPanel.Name = "TopPanel";
            this.topPanel.Padding = new System.Windows.Forms.Padding(0, 2, 0, 0);
            this.topPanel.Size = new System.Drawing.Size(591, 48);
            this.topPanel.TabIndex = 0;
            //
            // ContentBanner
            //
            this.contentBanner.Anchor = (System.Windows.Forms.AnchorStyles.Top | (System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right));
            this.contentBanner.Location = new System.Drawing.Point(3, 1);
            this.contentBanner.Name = "ContentBanner";
            this.contentBanner.Size = new System.Drawing.Size(585, 15);
            this.contentBanner.TabIndex = 0;
            this.contentBanner.Text = "banner descriptions";
            //
            // ContentGridView
            //
            this.contentGrid.AllowUserToAddRows = false;
            this.contentGrid.AllowUserToDeleteRows = false;
            dataGridViewCellStyle1.BackColor = System.Drawing.Color.WhiteSmoke;
            this.contentGrid.AlternatingRowsDefaultCellStyle = dataGridViewCellStyle1;
            this.contentGrid.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders;
            dataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft;
            dataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle2.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            dataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.contentGrid.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle2;
            this.contentGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            dataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft;
            dataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle3.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            dataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle3.Padding = new System.Windows.Forms.Padding(3, 2, 3, 2);
            dataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.contentGrid.DefaultCellStyle = dataGridViewCellStyle3;
            this.contentGrid.Dock = System.Windows.Forms.DockStyle.Fill;
            this.contentGrid.GridColor = System.Drawing.SystemColors.Control;
            this.contentGrid.Location = new System.Drawing.Point(3, 51);
            this.contentGrid.MultiSelect = false;
            this.contentGrid.Name = "ContentGridView";
            this.contentGrid.ReadOnly = true;
            dataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle4.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            dataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.contentGrid.RowHeadersDefaultCellStyle = dataGridViewCellStyle4;
            this.contentGrid.RowHeadersVisible = false;
            this.contentGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders;
            dataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft;
            dataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.contentGrid.RowsDefaultCellStyle = dataGridViewCellStyle5;
            this.contentGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.contentGrid.Size = new System.Drawing.Size(591, 299);
            this.contentGrid.StandardTab = true;
            this.contentGrid.TabIndex = 2;
            //
            // FilterToolBar
            //
            this.filterToolBar.Anchor = (System.Windows.Forms.AnchorStyles.Top | (System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right));
            this.filterToolBar.AutoSize = false;
            this.filterToolBar.Dock = System.Windows.Forms.DockStyle.None;
            this.filterToolBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden;
            this.filterToolBar.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.errorsButton,
            this.warningsButton,
            this.ignoredButton,
            this.successButton,
            this.contentFilterCombo,
            this.groupByLabel});
            this.filterToolBar.Location = new System.Drawing.Point(6, 24);
            this.filterToolBar.Name = "toolStrip1";
            this.filterToolBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System;
            this.filterToolBar.Size = new System.Drawing.Size(589, 25);
            this.filterToolBar.TabIndex = 1;
            this.filterToolBar.Text = "toolStrip1";
            //
            // ErrorsCheckBox
            //
            this.errorsButton.Checked = true;
            this.errorsButton.CheckOnClick = true;
            this.errorsButton.CheckState = System.Windows.Forms.CheckState.Checked;
            this.errorsButton.Image = Pelvera.SPListM.Properties.Resources.ErrorIcon;
            this.errorsButton.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.errorsButton.Name = "ErrorsCheckBox";
            this.errorsButton.Size = new System.Drawing.Size(56, 22);
            this.errorsButton.Text = "Errors";
            //
            // WarningsCheckbox
            //
            this.warningsButton.Checked = true;
            this.warningsButton.CheckOnClick = true;
            this.warningsButton.CheckState = System.Windows.Forms.CheckState.Checked;
            this.warningsButton.Image = Pelvera.SPListM.Properties.Resources.WarningIcon;
            this.warningsButton.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.warningsButton.Name = "WarningsCheckbox";
            this.warningsButton.Size = new System.Drawing.Size(72, 22);
            this.warningsButton.Text = "Warnings";
            //
            // IgnoresCheckbox
            //
            this.ignoredButton.Checked = true;
            this.ignoredButton.CheckOnClick = true;
            this.ignoredButton.CheckState = System.Windows.Forms.CheckState.Checked;
            this.ignoredButton.Image = Pelvera.SPListM.Properties.Resources.IgnoreIcon;
            this.ignoredButton.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.ignoredButton.Name = "IgnoresCheckbox";
            this.ignoredButton.Size = new System.Drawing.Size(65, 22);
            this.ignoredButton.Text = "Ignored";
            //
            // SuccessCheckbox
            //
            this.successButton.Checked = true;
            this.successButton.CheckOnClick = true;
            this.successButton.CheckState = System.Windows.Forms.CheckState.Checked;
            this.successButton.Image = Pelvera.SPListM.Properties.Resources.Done;
            this.successButton.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.successButton.Name = "SuccessCheckbox";
            this.successButton.Size = new System.Drawing.Size(72, 22);
            this.successButton.Text = "Complete";
            //
            // ContentFilterCombo
            //
            this.contentFilterCombo.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right;
            this.contentFilterCombo.FlatStyle = System.Windows.Forms.FlatStyle.Standard;
            this.contentFilterCombo.Items.AddRange(new object[] {
            "Base URL",
            "Reference"});
            this.contentFilterCombo.Name = "ContentFilterCombo";
            this.contentFilterCombo.Size = new System.Drawing.Size(121, 25);
            this.contentFilterCombo.VisibleChanged += new System.EventHandler(ContentFilterCombo_VisibleChanged);
            //
            // GroupByLabel
            //
            this.groupByLabel.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right;
            this.groupByLabel.Name = "GroupByLabel";
            this.groupByLabel.Size = new System.Drawing.Size(55, 22);
            this.groupByLabel.Text = "Group by:";
            //
            // FilterableActivityPageView
            //
            this.AutoScaleDimensions = new System.Drawing.SizeF(6f, 13f);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.filterToolBar);
            this.Controls.Add(this.contentGrid);
            this.Controls.Add(this.topPanel);
            this.Name = "FilterableActivityPageView";
            this.Padding = new System.Windows.Forms.Padding(3, 3, 3, 3);
            this.Size = new System.Drawing.Size(597, 353);
            this.topPanel.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.contentGrid)).EndInit();
            this.filterToolBar.ResumeLayout(false);
            this.filterToolBar.PerformLayout();
            this.ResumeLayout(false);
        }
    }
}
