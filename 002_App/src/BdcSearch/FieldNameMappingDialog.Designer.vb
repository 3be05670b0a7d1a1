Imports App.Localization

Namespace BdcSearch
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FieldNameMappingDialog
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
	Me.FieldNameLabel = New System.Windows.Forms.Label
	Me.FieldNameBox = New System.Windows.Forms.TextBox
	Me.FieldTypeLabel = New System.Windows.Forms.Label
	Me.MappingGrid = New System.Windows.Forms.DataGridView
	Me.ColumnNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
	Me.ColumnTypeColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
	Me.OkButton = New System.Windows.Forms.Button
	Me.CancelButton = New System.Windows.Forms.Button
	Me.RemoveButton = New System.Windows.Forms.Button
	Me.AddButton = New System.Windows.Forms.Button
	Me.FieldTypeComboBox = New System.Windows.Forms.ComboBox
	CType(Me.MappingGrid, System.ComponentModel.ISupportInitialize).BeginInit()
	Me.SuspendLayout()
	'
	'FieldNameLabel
	'
	Me.FieldNameLabel.AutoSize = True
	Me.FieldNameLabel.Location = New System.Drawing.Point(6, 12)
	Me.FieldNameLabel.Name = StringTable.TextAt3840Len12
	Me.FieldNameLabel.Size = New System.Drawing.Size(38, 13)
	Me.FieldNameLabel.TabIndex = 0
	Me.FieldNameLabel.Text = StringTable.EncodedText406
	'
	'FieldNameBox
	'
	Me.FieldNameBox.Location = New System.Drawing.Point(75, 9)
	Me.FieldNameBox.Name = StringTable.EncodedText407
	Me.FieldNameBox.Size = New System.Drawing.Size(277, 21)
	Me.FieldNameBox.TabIndex = 0
	'
	'FieldTypeLabel
	'
	Me.FieldTypeLabel.AutoSize = True
	Me.FieldTypeLabel.Location = New System.Drawing.Point(6, 38)
	Me.FieldTypeLabel.Name = StringTable.TextAt43510Len12
	Me.FieldTypeLabel.Size = New System.Drawing.Size(35, 13)
	Me.FieldTypeLabel.TabIndex = 2
	Me.FieldTypeLabel.Text = StringTable.EncodedText408
	'
	'MappingGrid
	'
	Me.MappingGrid.AllowUserToAddRows = False
	Me.MappingGrid.AllowUserToDeleteRows = False
	Me.MappingGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
	Me.MappingGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColumnNameColumn, Me.ColumnTypeColumn})
	Me.MappingGrid.Location = New System.Drawing.Point(9, 92)
	Me.MappingGrid.Name = StringTable.EncodedText409
	Me.MappingGrid.RowHeadersVisible = False
	Me.MappingGrid.Size = New System.Drawing.Size(343, 109)
	Me.MappingGrid.TabIndex = 4
	'
	'ColumnNameColumn
	'
	Me.ColumnNameColumn.HeaderText = StringTable.EncodedText410
	Me.ColumnNameColumn.Name = StringTable.EncodedText411
	Me.ColumnNameColumn.Width = 170
	'
	'ColumnTypeColumn
	'
	Me.ColumnTypeColumn.HeaderText = StringTable.EncodedText412
	Me.ColumnTypeColumn.Name = StringTable.EncodedText413
	Me.ColumnTypeColumn.Width = 170
	'
	'OkButton
	'
	Me.OkButton.DialogResult = System.Windows.Forms.DialogResult.OK
	Me.OkButton.Location = New System.Drawing.Point(196, 210)
	Me.OkButton.Name = StringTable.TextAt18086Len16
	Me.OkButton.Size = New System.Drawing.Size(75, 23)
	Me.OkButton.TabIndex = 4
	Me.OkButton.Text = StringTable.TextAt40924Len6
	Me.OkButton.UseVisualStyleBackColor = True
	'
	'CancelButton
	'
	Me.CancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
	Me.CancelButton.Location = New System.Drawing.Point(277, 210)
	Me.CancelButton.Name = StringTable.EncodedText001
	Me.CancelButton.Size = New System.Drawing.Size(75, 23)
	Me.CancelButton.TabIndex = 5
	Me.CancelButton.Text = StringTable.ReadText40622Of14
	Me.CancelButton.UseVisualStyleBackColor = True
	'
	'RemoveButton
	'
	Me.RemoveButton.Location = New System.Drawing.Point(277, 62)
	Me.RemoveButton.Name = StringTable.EncodedText171
	Me.RemoveButton.Size = New System.Drawing.Size(75, 23)
	Me.RemoveButton.TabIndex = 3
	Me.RemoveButton.Text = StringTable.EncodedText172
	Me.RemoveButton.UseVisualStyleBackColor = True
	'
	'AddButton
	'
	Me.AddButton.Enabled = False
	Me.AddButton.Location = New System.Drawing.Point(196, 62)
	Me.AddButton.Name = StringTable.EncodedText169
	Me.AddButton.Size = New System.Drawing.Size(75, 23)
	Me.AddButton.TabIndex = 2
	Me.AddButton.Text = StringTable.EncodedText414
	Me.AddButton.UseVisualStyleBackColor = True
	'
	'FieldTypeComboBox
	'
	Me.FieldTypeComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
	Me.FieldTypeComboBox.FormattingEnabled = True
	Me.FieldTypeComboBox.Items.AddRange(New Object() {StringTable.EncodedText237, StringTable.EncodedText221, StringTable.TextAt39364Len16, StringTable.TextAt600Len16, StringTable.EncodedText220, StringTable.TextAt38620Len22, StringTable.TextAt38232Len22, StringTable.TextAt38030Len12, StringTable.TextAt2634Len8, StringTable.EncodedText222, _
			StringTable.EncodedText223})
	Me.FieldTypeComboBox.Location = New System.Drawing.Point(75, 35)
	Me.FieldTypeComboBox.Name = StringTable.EncodedText415
	Me.FieldTypeComboBox.Size = New System.Drawing.Size(277, 21)
	Me.FieldTypeComboBox.Sorted = True
	Me.FieldTypeComboBox.TabIndex = 1
	'
	'FieldNameMappingDialog
	'
	Me.AcceptButton = Me.AddButton
	Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
	Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
	MyBase.CancelButton = Me.CancelButton
	Me.ClientSize = New System.Drawing.Size(360, 240)
	Me.Controls.Add(Me.FieldTypeComboBox)
	Me.Controls.Add(Me.RemoveButton)
	Me.Controls.Add(Me.AddButton)
	Me.Controls.Add(Me.CancelButton)
	Me.Controls.Add(Me.OkButton)
	Me.Controls.Add(Me.MappingGrid)
	Me.Controls.Add(Me.FieldTypeLabel)
	Me.Controls.Add(Me.FieldNameBox)
	Me.Controls.Add(Me.FieldNameLabel)
	Me.Font = New System.Drawing.Font(StringTable.TextAt39488Len12, 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
	Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
	Me.MaximizeBox = False
	Me.MinimizeBox = False
	Me.Name = StringTable.EncodedText403
	Me.ShowIcon = False
	Me.ShowInTaskbar = False
	Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
	Me.Text = StringTable.EncodedText416
	CType(Me.MappingGrid, System.ComponentModel.ISupportInitialize).EndInit()
	Me.ResumeLayout(False)
	Me.PerformLayout()

End Sub
    Friend WithEvents FieldNameLabel As System.Windows.Forms.Label
    Friend WithEvents FieldNameBox As System.Windows.Forms.TextBox
    Friend WithEvents FieldTypeLabel As System.Windows.Forms.Label
    Friend WithEvents MappingGrid As System.Windows.Forms.DataGridView
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents RemoveButton As System.Windows.Forms.Button
    Friend WithEvents AddButton As System.Windows.Forms.Button
    Friend WithEvents FieldNameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FieldTypeColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnNameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnTypeColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FieldTypeComboBox As System.Windows.Forms.ComboBox
End Class
End Namespace
