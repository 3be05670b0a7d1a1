Imports LoginText = App.Login.Strings

Namespace Menus
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class PickerForm
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.OkButton = New System.Windows.Forms.Button
        Me.CancelButton = New System.Windows.Forms.Button
        Me.StatusLabel = New System.Windows.Forms.Label
        Me.ResultsGrid = New System.Windows.Forms.DataGridView
        Me.SelectColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.NameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.OrderColumn = New System.Windows.Forms.DataGridViewComboBoxColumn
        CType(Me.ResultsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OkButton
        '
        Me.OkButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OkButton.Location = New System.Drawing.Point(192, 279)
        Me.OkButton.Name = LoginText.OkButtonName()
        Me.OkButton.Size = New System.Drawing.Size(75, 23)
        Me.OkButton.TabIndex = 2
        Me.OkButton.Text = LoginText.OkButtonText()
        Me.OkButton.UseVisualStyleBackColor = True
        '
        'CancelButton
        '
        Me.CancelButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelButton.Location = New System.Drawing.Point(273, 279)
        Me.CancelButton.Name = LoginText.CancelButtonName()
        Me.CancelButton.Size = New System.Drawing.Size(75, 23)
        Me.CancelButton.TabIndex = 3
        Me.CancelButton.Text = LoginText.CancelButtonText()
        Me.CancelButton.UseVisualStyleBackColor = True
        '
        'StatusLabel
        '
        Me.StatusLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.StatusLabel.Location = New System.Drawing.Point(12, 9)
        Me.StatusLabel.Name = LoginText.StatusLabelName()
        Me.StatusLabel.Size = New System.Drawing.Size(333, 22)
        Me.StatusLabel.TabIndex = 4
        Me.StatusLabel.Text = LoginText.StatusLabelText()
        '
        'ResultsGrid
        '
        Me.ResultsGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ResultsGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ResultsGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.SelectColumn, Me.NameColumn, Me.OrderColumn})
        Me.ResultsGrid.Location = New System.Drawing.Point(12, 33)
        Me.ResultsGrid.MultiSelect = False
        Me.ResultsGrid.Name = LoginText.ResultsGridName()
        Me.ResultsGrid.RowHeadersVisible = False
        Me.ResultsGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.ResultsGrid.Size = New System.Drawing.Size(336, 240)
        Me.ResultsGrid.TabIndex = 5
        '
        'SelectColumn
        '
        Me.SelectColumn.FillWeight = 45.45454!
        Me.SelectColumn.HeaderText = LoginText.SelectColumnHeader()
        Me.SelectColumn.Name = LoginText.SelectColumnName()
        Me.SelectColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.SelectColumn.Width = 50
        '
        'NameColumn
        '
        Me.NameColumn.FillWeight = 217.3647!
        Me.NameColumn.HeaderText = LoginText.NameColumnHeader()
        Me.NameColumn.Name = LoginText.NameColumnName()
        Me.NameColumn.ReadOnly = True
        Me.NameColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.NameColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.NameColumn.Width = 220
        '
        'OrderColumn
        '
        Me.OrderColumn.FillWeight = 37.1808!
        Me.OrderColumn.HeaderText = LoginText.OrderColumnHeader()
        Me.OrderColumn.Name = LoginText.OrderColumnName()
        Me.OrderColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.OrderColumn.Width = 50
        '
        'PickerForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(360, 314)
        Me.Controls.Add(Me.ResultsGrid)
        Me.Controls.Add(Me.StatusLabel)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.CancelButton)
        Me.Font = New System.Drawing.Font(LoginText.FontName(), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = LoginText.PickerFormName()
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = LoginText.PickerFormTitle()
        CType(Me.ResultsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents ResultsGrid As System.Windows.Forms.DataGridView
    Friend WithEvents SelectColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents NameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OrderColumn As System.Windows.Forms.DataGridViewComboBoxColumn
#End Region

End Class
End Namespace
