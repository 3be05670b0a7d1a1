Namespace BdcSearch
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FieldValuePickerForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.FieldValuesListBox = New System.Windows.Forms.ListBox()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.FieldValuesCheckedListBox = New System.Windows.Forms.CheckedListBox()
        Me.SuspendLayout()
        '
        'FieldValuesListBox
        '
        Me.FieldValuesListBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FieldValuesListBox.FormattingEnabled = True
        Me.FieldValuesListBox.Location = New System.Drawing.Point(7, 7)
        Me.FieldValuesListBox.Name = Global.My.Resources.MetadataFieldValuesChoiceFormControlTexts.FieldValuesListBox_ControlName
        Me.FieldValuesListBox.Size = New System.Drawing.Size(284, 290)
        Me.FieldValuesListBox.TabIndex = 0
        '
        'OkButton
        '
        Me.OkButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OkButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OkButton.Location = New System.Drawing.Point(135, 307)
        Me.OkButton.Name = Global.My.Resources.MetadataFieldValuesChoiceFormControlTexts.OKButton_ControlName
        Me.OkButton.Size = New System.Drawing.Size(75, 23)
        Me.OkButton.TabIndex = 1
        Me.OkButton.Text = Global.My.Resources.MetadataFieldValuesChoiceFormControlTexts.OKButton_ControlText
        Me.OkButton.UseVisualStyleBackColor = True
        '
        'CancelButton
        '
        Me.CancelButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelButton.Location = New System.Drawing.Point(216, 307)
        Me.CancelButton.Name = Global.My.Resources.MetadataFieldValuesChoiceFormControlTexts.CancelMetadataButton_ControlName
        Me.CancelButton.Size = New System.Drawing.Size(75, 23)
        Me.CancelButton.TabIndex = 2
        Me.CancelButton.Text = Global.My.Resources.MetadataFieldValuesChoiceFormControlTexts.CancelMetadataButton_ControlText
        Me.CancelButton.UseVisualStyleBackColor = True
        '
        'FieldValuesCheckedListBox
        '
        Me.FieldValuesCheckedListBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FieldValuesCheckedListBox.FormattingEnabled = True
        Me.FieldValuesCheckedListBox.Location = New System.Drawing.Point(7, 7)
        Me.FieldValuesCheckedListBox.Name = Global.My.Resources.MetadataFieldValuesChoiceFormControlTexts.FieldValuesCheckedListBox_ControlName
        Me.FieldValuesCheckedListBox.Size = New System.Drawing.Size(284, 292)
        Me.FieldValuesCheckedListBox.TabIndex = 3
        '
        'FieldValuePickerForm
        '
        Me.AcceptButton = Me.OkButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        MyBase.CancelButton = Me.CancelButton
        Me.ClientSize = New System.Drawing.Size(298, 335)
        Me.Controls.Add(Me.FieldValuesCheckedListBox)
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.FieldValuesListBox)
        Me.Font = New System.Drawing.Font(Global.My.Resources.MetadataFieldValuesChoiceFormControlTexts.Form_FontName, 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(306, 369)
        Me.Name = Global.My.Resources.MetadataFieldValuesChoiceFormControlTexts.Form_ControlName
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = Global.My.Resources.MetadataFieldValuesChoiceFormControlTexts.Form_ControlText
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FieldValuesListBox As System.Windows.Forms.ListBox
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend Shadows WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents FieldValuesCheckedListBox As System.Windows.Forms.CheckedListBox
End Class
End Namespace
