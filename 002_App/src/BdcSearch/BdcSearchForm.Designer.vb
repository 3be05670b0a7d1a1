Namespace BdcSearch
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BdcSearchForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BdcSearchForm))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.FilterComboBox = New System.Windows.Forms.ComboBox()
        Me.HeaderLabel = New System.Windows.Forms.Label()
        Me.ResultsGroupBox = New System.Windows.Forms.GroupBox()
        Me.FindValueLabel = New System.Windows.Forms.Label()
        Me.SearchTextBox = New System.Windows.Forms.TextBox()
        Me.SearchButton = New System.Windows.Forms.Button()
        Me.StatusImages = New System.Windows.Forms.ImageList(Me.components)
        Me.OkButton = New System.Windows.Forms.Button()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.RecordsGrid = New System.Windows.Forms.DataGridView()
        Me.MatchCountLabel = New System.Windows.Forms.Label()
        Me.HintLabel = New System.Windows.Forms.Label()
        CType(Me.RecordsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FilterComboBox
        '
        Me.FilterComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FilterComboBox.FormattingEnabled = True
        Me.FilterComboBox.Location = New System.Drawing.Point(47, 39)
        Me.FilterComboBox.Name = Global.App.Localization.StringTable.EncodedText387()
        Me.FilterComboBox.Size = New System.Drawing.Size(121, 21)
        Me.FilterComboBox.TabIndex = 0
        '
        'HeaderLabel
        '
        Me.HeaderLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HeaderLabel.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.HeaderLabel.Image = CType(resources.GetObject(Global.App.Localization.StringTable.EncodedText388()), System.Drawing.Image)
        Me.HeaderLabel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.HeaderLabel.Location = New System.Drawing.Point(1, 2)
        Me.HeaderLabel.Name = Global.App.Localization.StringTable.TextAt3840Len12()
        Me.HeaderLabel.Size = New System.Drawing.Size(799, 32)
        Me.HeaderLabel.TabIndex = 1
        Me.HeaderLabel.Text = Global.App.Localization.StringTable.EncodedText389()
        Me.HeaderLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ResultsGroupBox
        '
        Me.ResultsGroupBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ResultsGroupBox.Location = New System.Drawing.Point(-1, 29)
        Me.ResultsGroupBox.Name = Global.App.Localization.StringTable.ReadText30464Of18()
        Me.ResultsGroupBox.Size = New System.Drawing.Size(802, 5)
        Me.ResultsGroupBox.TabIndex = 2
        Me.ResultsGroupBox.TabStop = False
        '
        'FindValueLabel
        '
        Me.FindValueLabel.AutoSize = True
        Me.FindValueLabel.Location = New System.Drawing.Point(12, 42)
        Me.FindValueLabel.Name = Global.App.Localization.StringTable.TextAt43510Len12()
        Me.FindValueLabel.Size = New System.Drawing.Size(31, 13)
        Me.FindValueLabel.TabIndex = 3
        Me.FindValueLabel.Text = Global.App.Localization.StringTable.EncodedText390()
        '
        'SearchTextBox
        '
        Me.SearchTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SearchTextBox.Location = New System.Drawing.Point(174, 40)
        Me.SearchTextBox.Name = Global.App.Localization.StringTable.EncodedText391()
        Me.SearchTextBox.Size = New System.Drawing.Size(589, 21)
        Me.SearchTextBox.TabIndex = 4
        '
        'SearchButton
        '
        Me.SearchButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SearchButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SearchButton.Image = CType(resources.GetObject(Global.App.Localization.StringTable.EncodedText392()), System.Drawing.Image)
        Me.SearchButton.Location = New System.Drawing.Point(766, 40)
        Me.SearchButton.Name = Global.App.Localization.StringTable.EncodedText393()
        Me.SearchButton.Size = New System.Drawing.Size(26, 20)
        Me.SearchButton.TabIndex = 5
        Me.SearchButton.UseVisualStyleBackColor = True
        '
        'StatusImages
        '
        Me.StatusImages.ImageStream = CType(resources.GetObject(Global.App.Localization.StringTable.EncodedText394()), System.Windows.Forms.ImageListStreamer)
        Me.StatusImages.TransparentColor = System.Drawing.Color.White
        Me.StatusImages.Images.SetKeyName(0, "")
        Me.StatusImages.Images.SetKeyName(1, "")
        Me.StatusImages.Images.SetKeyName(2, Global.App.Localization.StringTable.EncodedText395())
        Me.StatusImages.Images.SetKeyName(3, Global.App.Localization.StringTable.EncodedText396())
        '
        'OkButton
        '
        Me.OkButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OkButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OkButton.Enabled = False
        Me.OkButton.Location = New System.Drawing.Point(637, 413)
        Me.OkButton.Name = Global.App.Localization.StringTable.TextAt18086Len16()
        Me.OkButton.Size = New System.Drawing.Size(75, 23)
        Me.OkButton.TabIndex = 7
        Me.OkButton.Text = Global.App.Localization.StringTable.EncodedText397()
        Me.OkButton.UseVisualStyleBackColor = True
        '
        'CancelButton
        '
        Me.CancelButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelButton.Location = New System.Drawing.Point(718, 413)
        Me.CancelButton.Name = Global.App.Localization.StringTable.EncodedText001()
        Me.CancelButton.Size = New System.Drawing.Size(75, 23)
        Me.CancelButton.TabIndex = 8
        Me.CancelButton.Text = Global.App.Localization.StringTable.EncodedText329()
        Me.CancelButton.UseVisualStyleBackColor = True
        '
        'RecordsGrid
        '
        Me.RecordsGrid.AllowUserToAddRows = False
        Me.RecordsGrid.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.MenuHighlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.White
        Me.RecordsGrid.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.RecordsGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RecordsGrid.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders
        Me.RecordsGrid.BackgroundColor = System.Drawing.SystemColors.Window
        Me.RecordsGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font(Global.App.Localization.StringTable.TextAt39488Len12(), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.MenuHighlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.RecordsGrid.DefaultCellStyle = DataGridViewCellStyle2
        Me.RecordsGrid.GridColor = System.Drawing.SystemColors.Control
        Me.RecordsGrid.Location = New System.Drawing.Point(13, 89)
        Me.RecordsGrid.MultiSelect = False
        Me.RecordsGrid.Name = Global.App.Localization.StringTable.EncodedText398()
        Me.RecordsGrid.ReadOnly = True
        Me.RecordsGrid.RowHeadersVisible = False
        Me.RecordsGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.MenuHighlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.White
        Me.RecordsGrid.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.RecordsGrid.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.SystemColors.MenuHighlight
        Me.RecordsGrid.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.White
        Me.RecordsGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.RecordsGrid.Size = New System.Drawing.Size(780, 286)
        Me.RecordsGrid.StandardTab = True
        Me.RecordsGrid.TabIndex = 9
        '
        'MatchCountLabel
        '
        Me.MatchCountLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.MatchCountLabel.AutoSize = True
        Me.MatchCountLabel.Font = New System.Drawing.Font(Global.App.Localization.StringTable.TextAt39488Len12(), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MatchCountLabel.Location = New System.Drawing.Point(12, 381)
        Me.MatchCountLabel.Name = Global.App.Localization.StringTable.EncodedText399()
        Me.MatchCountLabel.Size = New System.Drawing.Size(103, 13)
        Me.MatchCountLabel.TabIndex = 10
        Me.MatchCountLabel.Text = Global.App.Localization.StringTable.EncodedText400()
        Me.MatchCountLabel.Visible = False
        '
        'HintLabel
        '
        Me.HintLabel.AutoSize = True
        Me.HintLabel.Location = New System.Drawing.Point(171, 69)
        Me.HintLabel.Name = Global.App.Localization.StringTable.TextAt26308Len12()
        Me.HintLabel.Size = New System.Drawing.Size(202, 13)
        Me.HintLabel.TabIndex = 12
        Me.HintLabel.Text = Global.App.Localization.StringTable.EncodedText401()
        '
        'BdcSearchForm
        '
        Me.AcceptButton = Me.SearchButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 446)
        Me.Controls.Add(Me.HintLabel)
        Me.Controls.Add(Me.MatchCountLabel)
        Me.Controls.Add(Me.RecordsGrid)
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.SearchButton)
        Me.Controls.Add(Me.SearchTextBox)
        Me.Controls.Add(Me.FindValueLabel)
        Me.Controls.Add(Me.ResultsGroupBox)
        Me.Controls.Add(Me.HeaderLabel)
        Me.Controls.Add(Me.FilterComboBox)
        Me.Font = New System.Drawing.Font(Global.App.Localization.StringTable.TextAt39488Len12(), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(808, 480)
        Me.Name = Global.App.Localization.StringTable.EncodedText376()
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = Global.App.Localization.StringTable.EncodedText402()
        CType(Me.RecordsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FilterComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents HeaderLabel As System.Windows.Forms.Label
    Friend WithEvents ResultsGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents FindValueLabel As System.Windows.Forms.Label
    Friend WithEvents SearchTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SearchButton As System.Windows.Forms.Button
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents StatusImages As System.Windows.Forms.ImageList
    Friend WithEvents RecordsGrid As System.Windows.Forms.DataGridView
    Friend WithEvents MatchCountLabel As System.Windows.Forms.Label
    Friend WithEvents HintLabel As System.Windows.Forms.Label

End Class
End Namespace
