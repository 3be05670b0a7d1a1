Namespace App.Localization

    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Friend Class CheckInOptionsPage
        Inherits Wizard.WizardPageBase

        'UserControl overrides dispose to clean up the component list.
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

        'NOTE: The following procedure is required by the Window Form Designer
        'It can be modified using the Window Form Designer.  
        'Do not modify it using the code editor.
        <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
            Me.KeepVersionRadio = New System.Windows.Forms.RadioButton
            Me.SuppressVersionRadio = New System.Windows.Forms.RadioButton
            Me.CheckInChangesRadio = New System.Windows.Forms.RadioButton
            Me.KeepCheckedOutRadio = New System.Windows.Forms.RadioButton
            Me.UndoCheckOutRadio = New System.Windows.Forms.RadioButton
            Me.VersionOptionsLabel = New System.Windows.Forms.Label
            Me.CommentOptionsLabel = New System.Windows.Forms.Label
            Me.CommentComboBox = New System.Windows.Forms.ComboBox
            Me.CustomCommentTextBox = New System.Windows.Forms.TextBox
            Me.CustomCommentRadio = New System.Windows.Forms.RadioButton
            Me.NoCommentRadio = New System.Windows.Forms.RadioButton
            Me.CheckedOutLabel = New System.Windows.Forms.Label
            Me.CheckedOutGroup = New System.Windows.Forms.GroupBox
            Me.CommentGroup = New System.Windows.Forms.GroupBox
            Me.ComboCommentRadio = New System.Windows.Forms.RadioButton
            Me.BrowseCommentButton = New System.Windows.Forms.Button
            Me.CheckedOutGroup.SuspendLayout()
            Me.CommentGroup.SuspendLayout()
            Me.SuspendLayout()
            '
            'KeepVersionRadio
            '
            Me.KeepVersionRadio.AutoSize = True
            Me.KeepVersionRadio.Checked = True
            Me.KeepVersionRadio.Location = New System.Drawing.Point(39, 21)
            Me.KeepVersionRadio.Name = StringTable.ReadText36592Of46()
            Me.KeepVersionRadio.Size = New System.Drawing.Size(330, 17)
            Me.KeepVersionRadio.TabIndex = 0
            Me.KeepVersionRadio.TabStop = True
            Me.KeepVersionRadio.Text = StringTable.ReadText9114Of124()
            Me.KeepVersionRadio.UseVisualStyleBackColor = True
            '
            'SuppressVersionRadio
            '
            Me.SuppressVersionRadio.AutoSize = True
            Me.SuppressVersionRadio.Location = New System.Drawing.Point(39, 44)
            Me.SuppressVersionRadio.Name = StringTable.ReadText36022Of52()
            Me.SuppressVersionRadio.Size = New System.Drawing.Size(363, 17)
            Me.SuppressVersionRadio.TabIndex = 1
            Me.SuppressVersionRadio.Text = StringTable.ReadText11494Of138()
            Me.SuppressVersionRadio.UseVisualStyleBackColor = True
            '
            'CheckInChangesRadio
            '
            Me.CheckInChangesRadio.AutoSize = True
            Me.CheckInChangesRadio.Location = New System.Drawing.Point(288, 16)
            Me.CheckInChangesRadio.Name = StringTable.ReadText47814Of30()
            Me.CheckInChangesRadio.Size = New System.Drawing.Size(182, 17)
            Me.CheckInChangesRadio.TabIndex = 2
            Me.CheckInChangesRadio.TabStop = True
            Me.CheckInChangesRadio.Text = StringTable.ReadText18748Of62()
            Me.CheckInChangesRadio.UseVisualStyleBackColor = True
            '
            'KeepCheckedOutRadio
            '
            Me.KeepCheckedOutRadio.AutoSize = True
            Me.KeepCheckedOutRadio.Checked = True
            Me.KeepCheckedOutRadio.Location = New System.Drawing.Point(11, 16)
            Me.KeepCheckedOutRadio.Name = StringTable.ReadText34462Of34()
            Me.KeepCheckedOutRadio.Size = New System.Drawing.Size(78, 17)
            Me.KeepCheckedOutRadio.TabIndex = 0
            Me.KeepCheckedOutRadio.TabStop = True
            Me.KeepCheckedOutRadio.Text = StringTable.ReadText20016Of22()
            Me.KeepCheckedOutRadio.UseVisualStyleBackColor = True
            '
            'UndoCheckOutRadio
            '
            Me.UndoCheckOutRadio.AutoSize = True
            Me.UndoCheckOutRadio.Location = New System.Drawing.Point(114, 16)
            Me.UndoCheckOutRadio.Name = StringTable.ReadText34272Of34()
            Me.UndoCheckOutRadio.Size = New System.Drawing.Size(149, 17)
            Me.UndoCheckOutRadio.TabIndex = 1
            Me.UndoCheckOutRadio.TabStop = True
            Me.UndoCheckOutRadio.Text = StringTable.ReadText19318Of50()
            Me.UndoCheckOutRadio.UseVisualStyleBackColor = True
            '
            'VersionOptionsLabel
            '
            Me.VersionOptionsLabel.AutoSize = True
            Me.VersionOptionsLabel.Font = New System.Drawing.Font(StringTable.TextAt39488Len12(), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.VersionOptionsLabel.Location = New System.Drawing.Point(11, 2)
            Me.VersionOptionsLabel.Name = StringTable.TextAt3840Len12()
            Me.VersionOptionsLabel.Size = New System.Drawing.Size(69, 13)
            Me.VersionOptionsLabel.TabIndex = 31
            Me.VersionOptionsLabel.Text = StringTable.ReadText33090Of22()
            '
            'CommentOptionsLabel
            '
            Me.CommentOptionsLabel.AutoSize = True
            Me.CommentOptionsLabel.Font = New System.Drawing.Font(StringTable.TextAt39488Len12(), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.CommentOptionsLabel.Location = New System.Drawing.Point(11, 91)
            Me.CommentOptionsLabel.Name = StringTable.TextAt43510Len12()
            Me.CommentOptionsLabel.Size = New System.Drawing.Size(373, 13)
            Me.CommentOptionsLabel.TabIndex = 32
            Me.CommentOptionsLabel.Text = StringTable.ReadText32638Of134()
            '
            'CommentComboBox
            '
            Me.CommentComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.CommentComboBox.Enabled = False
            Me.CommentComboBox.FormattingEnabled = True
            Me.CommentComboBox.Location = New System.Drawing.Point(191, 64)
            Me.CommentComboBox.Name = StringTable.ReadText30516Of58()
            Me.CommentComboBox.Size = New System.Drawing.Size(253, 21)
            Me.CommentComboBox.TabIndex = 0
            '
            'CustomCommentTextBox
            '
            Me.CustomCommentTextBox.Enabled = False
            Me.CustomCommentTextBox.Location = New System.Drawing.Point(191, 38)
            Me.CustomCommentTextBox.Name = StringTable.ReadText29870Of44()
            Me.CustomCommentTextBox.Size = New System.Drawing.Size(253, 21)
            Me.CustomCommentTextBox.TabIndex = 1
            Me.CustomCommentTextBox.Text = StringTable.ReadText29336Of120()
            '
            'CustomCommentRadio
            '
            Me.CustomCommentRadio.AutoSize = True
            Me.CustomCommentRadio.Location = New System.Drawing.Point(11, 39)
            Me.CustomCommentRadio.Name = StringTable.ReadText27126Of56()
            Me.CustomCommentRadio.Size = New System.Drawing.Size(178, 17)
            Me.CustomCommentRadio.TabIndex = 2
            Me.CustomCommentRadio.Text = StringTable.ReadText26086Of62()
            Me.CustomCommentRadio.UseVisualStyleBackColor = True
            '
            'NoCommentRadio
            '
            Me.NoCommentRadio.AutoSize = True
            Me.NoCommentRadio.Checked = True
            Me.NoCommentRadio.Location = New System.Drawing.Point(12, 14)
            Me.NoCommentRadio.Name = StringTable.ReadText25106Of54()
            Me.NoCommentRadio.Size = New System.Drawing.Size(179, 17)
            Me.NoCommentRadio.TabIndex = 1
            Me.NoCommentRadio.TabStop = True
            Me.NoCommentRadio.Text = StringTable.ReadText37970Of60()
            Me.NoCommentRadio.UseVisualStyleBackColor = True
            '
            'CheckedOutLabel
            '
            Me.CheckedOutLabel.AutoSize = True
            Me.CheckedOutLabel.Font = New System.Drawing.Font(StringTable.TextAt39488Len12(), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.CheckedOutLabel.Location = New System.Drawing.Point(11, 169)
            Me.CheckedOutLabel.Name = StringTable.ReadText72684Of12()
            Me.CheckedOutLabel.Size = New System.Drawing.Size(124, 13)
            Me.CheckedOutLabel.TabIndex = 34
            Me.CheckedOutLabel.Text = StringTable.ReadText23292Of36()
            '
            'CheckedOutGroup
            '
            Me.CheckedOutGroup.Controls.Add(Me.CheckInChangesRadio)
            Me.CheckedOutGroup.Controls.Add(Me.UndoCheckOutRadio)
            Me.CheckedOutGroup.Controls.Add(Me.KeepCheckedOutRadio)
            Me.CheckedOutGroup.Location = New System.Drawing.Point(27, 110)
            Me.CheckedOutGroup.Name = StringTable.ReadText30464Of18()
            Me.CheckedOutGroup.Size = New System.Drawing.Size(490, 42)
            Me.CheckedOutGroup.TabIndex = 35
            Me.CheckedOutGroup.TabStop = False
            '
            'CommentGroup
            '
            Me.CommentGroup.Controls.Add(Me.CommentComboBox)
            Me.CommentGroup.Controls.Add(Me.ComboCommentRadio)
            Me.CommentGroup.Controls.Add(Me.CustomCommentTextBox)
            Me.CommentGroup.Controls.Add(Me.BrowseCommentButton)
            Me.CommentGroup.Controls.Add(Me.CustomCommentRadio)
            Me.CommentGroup.Controls.Add(Me.NoCommentRadio)
            Me.CommentGroup.Location = New System.Drawing.Point(27, 185)
            Me.CommentGroup.Name = StringTable.ReadText36540Of18()
            Me.CommentGroup.Size = New System.Drawing.Size(490, 94)
            Me.CommentGroup.TabIndex = 36
            Me.CommentGroup.TabStop = False
            '
            'ComboCommentRadio
            '
            Me.ComboCommentRadio.AutoSize = True
            Me.ComboCommentRadio.Location = New System.Drawing.Point(11, 65)
            Me.ComboCommentRadio.Name = StringTable.ReadText22536Of58()
            Me.ComboCommentRadio.Size = New System.Drawing.Size(135, 17)
            Me.ComboCommentRadio.TabIndex = 29
            Me.ComboCommentRadio.Text = StringTable.ReadText21386Of48()
            Me.ComboCommentRadio.UseVisualStyleBackColor = True
            '
            'BrowseCommentButton
            '
            Me.BrowseCommentButton.Enabled = False
            Me.BrowseCommentButton.Location = New System.Drawing.Point(450, 36)
            Me.BrowseCommentButton.Name = StringTable.ReadText20454Of44()
            Me.BrowseCommentButton.Size = New System.Drawing.Size(27, 23)
            Me.BrowseCommentButton.TabIndex = 28
            Me.BrowseCommentButton.Text = StringTable.TextAt4596Len6()
            Me.BrowseCommentButton.UseVisualStyleBackColor = True
            '
            'CheckInOptionsPage
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.Controls.Add(Me.CommentGroup)
            Me.Controls.Add(Me.CheckedOutGroup)
            Me.Controls.Add(Me.CheckedOutLabel)
            Me.Controls.Add(Me.CommentOptionsLabel)
            Me.Controls.Add(Me.SuppressVersionRadio)
            Me.Controls.Add(Me.KeepVersionRadio)
            Me.Controls.Add(Me.VersionOptionsLabel)
            Me.Description = StringTable.ReadText19660Of124()
            Me.Name = StringTable.ReadText17862Of42()
            Me.Size = New System.Drawing.Size(643, 308)
            Me.Title = StringTable.ReadText17010Of38()
            Me.CheckedOutGroup.ResumeLayout(False)
            Me.CheckedOutGroup.PerformLayout()
            Me.CommentGroup.ResumeLayout(False)
            Me.CommentGroup.PerformLayout()
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub
        Friend WithEvents KeepVersionRadio As System.Windows.Forms.RadioButton
        Friend WithEvents SuppressVersionRadio As System.Windows.Forms.RadioButton
        Friend WithEvents CheckInChangesRadio As System.Windows.Forms.RadioButton
        Friend WithEvents KeepCheckedOutRadio As System.Windows.Forms.RadioButton
        Friend WithEvents UndoCheckOutRadio As System.Windows.Forms.RadioButton
        Friend WithEvents VersionOptionsLabel As System.Windows.Forms.Label
        Friend WithEvents CommentOptionsLabel As System.Windows.Forms.Label
        Friend WithEvents CommentComboBox As System.Windows.Forms.ComboBox
        Friend WithEvents CustomCommentTextBox As System.Windows.Forms.TextBox
        Friend WithEvents CustomCommentRadio As System.Windows.Forms.RadioButton
        Friend WithEvents NoCommentRadio As System.Windows.Forms.RadioButton
        Friend WithEvents CheckedOutLabel As System.Windows.Forms.Label
        Friend WithEvents CheckedOutGroup As System.Windows.Forms.GroupBox
        Friend WithEvents CommentGroup As System.Windows.Forms.GroupBox
        Friend WithEvents BrowseCommentButton As System.Windows.Forms.Button
        Friend WithEvents ComboCommentRadio As System.Windows.Forms.RadioButton
    End Class


End Namespace
