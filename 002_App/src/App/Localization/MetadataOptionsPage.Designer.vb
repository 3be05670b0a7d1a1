Namespace App.Localization
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MetadataOptionsPage
    Inherits Wizard.WizardPageBase

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MetadataOptionsPage))
        Me.DatePanel = New System.Windows.Forms.Panel
        Me.DateNoChangeRadio = New System.Windows.Forms.RadioButton
        Me.DateListCombo = New System.Windows.Forms.ComboBox
        Me.DatePicker = New System.Windows.Forms.DateTimePicker
        Me.DateFixedRadio = New System.Windows.Forms.RadioButton
        Me.DateCustomRadio = New System.Windows.Forms.RadioButton
        Me.DateDefaultRadio = New System.Windows.Forms.RadioButton
        Me.IconList = New System.Windows.Forms.ImageList(Me.components)
        Me.FieldList = New System.Windows.Forms.ListView
        Me.NameColumn = New System.Windows.Forms.ColumnHeader
        Me.ValueColumn = New System.Windows.Forms.ColumnHeader
        Me.ApplyButton = New System.Windows.Forms.Button
        Me.UserPanel = New System.Windows.Forms.Panel
        Me.UserNoChangeRadio = New System.Windows.Forms.RadioButton
        Me.UserTextBox = New System.Windows.Forms.TextBox
        Me.UserCombo = New System.Windows.Forms.ComboBox
        Me.UserListRadio = New System.Windows.Forms.RadioButton
        Me.UserTextRadio = New System.Windows.Forms.RadioButton
        Me.UserDefaultRadio = New System.Windows.Forms.RadioButton
        Me.ContentTypePanel = New System.Windows.Forms.Panel
        Me.ContentTypeTextBox = New System.Windows.Forms.TextBox
        Me.ContentTypeCombo = New System.Windows.Forms.ComboBox
        Me.ContentTypeListRadio = New System.Windows.Forms.RadioButton
        Me.ContentTypeTextRadio = New System.Windows.Forms.RadioButton
        Me.ContentTypeDefaultRadio = New System.Windows.Forms.RadioButton
        Me.ApprovalPanel = New System.Windows.Forms.Panel
        Me.ApprovalPendingRadio = New System.Windows.Forms.RadioButton
        Me.ApprovalListRadio = New System.Windows.Forms.RadioButton
        Me.ApprovalCombo = New System.Windows.Forms.ComboBox
        Me.ApprovalStatusCombo = New System.Windows.Forms.ComboBox
        Me.ApprovalChoiceRadio = New System.Windows.Forms.RadioButton
        Me.CommentTextBox = New System.Windows.Forms.TextBox
        Me.DividerGroup = New System.Windows.Forms.GroupBox
        Me.CommentPanel = New System.Windows.Forms.Panel
        Me.CommentCombo = New System.Windows.Forms.ComboBox
        Me.CommentNoneRadio = New System.Windows.Forms.RadioButton
        Me.CommentListRadio = New System.Windows.Forms.RadioButton
        Me.CommentTextRadio = New System.Windows.Forms.RadioButton
        Me.ContentPanel = New System.Windows.Forms.Panel
        Me.StatusLabel = New System.Windows.Forms.Label
        Me.IconLabel = New System.Windows.Forms.Label
        Me.TitleLabel = New System.Windows.Forms.Label
        Me.DefaultToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.HintToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.DatePanel.SuspendLayout()
        Me.UserPanel.SuspendLayout()
        Me.ContentTypePanel.SuspendLayout()
        Me.ApprovalPanel.SuspendLayout()
        Me.CommentPanel.SuspendLayout()
        Me.ContentPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'DatePanel
        '
        Me.DatePanel.Controls.Add(Me.DateNoChangeRadio)
        Me.DatePanel.Controls.Add(Me.DateListCombo)
        Me.DatePanel.Controls.Add(Me.DatePicker)
        Me.DatePanel.Controls.Add(Me.DateFixedRadio)
        Me.DatePanel.Controls.Add(Me.DateCustomRadio)
        Me.DatePanel.Controls.Add(Me.DateDefaultRadio)
        Me.DatePanel.Location = New System.Drawing.Point(0, 0)
        Me.DatePanel.Name = StringTable.ReadText55060Of30()
        Me.DatePanel.Size = New System.Drawing.Size(226, 169)
        Me.DatePanel.TabIndex = 1
        '
        'DateNoChangeRadio
        '
        Me.DateNoChangeRadio.AutoSize = True
        Me.DateNoChangeRadio.Location = New System.Drawing.Point(8, 128)
        Me.DateNoChangeRadio.Name = StringTable.ReadText54276Of52()
        Me.DateNoChangeRadio.Size = New System.Drawing.Size(182, 17)
        Me.DateNoChangeRadio.TabIndex = 5
        Me.DateNoChangeRadio.TabStop = True
        Me.DateNoChangeRadio.Text = StringTable.ReadText46018Of68()
        Me.DateNoChangeRadio.UseVisualStyleBackColor = True
        '
        'DateListCombo
        '
        Me.DateListCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DateListCombo.Enabled = False
        Me.DateListCombo.FormattingEnabled = True
        Me.DateListCombo.Location = New System.Drawing.Point(26, 98)
        Me.DateListCombo.Name = StringTable.ReadText53526Of36()
        Me.DateListCombo.Size = New System.Drawing.Size(197, 21)
        Me.DateListCombo.TabIndex = 4
        '
        'DatePicker
        '
        Me.DatePicker.Enabled = False
        Me.DatePicker.Location = New System.Drawing.Point(26, 48)
        Me.DatePicker.Name = StringTable.ReadText586Of42()
        Me.DatePicker.Size = New System.Drawing.Size(200, 21)
        Me.DatePicker.TabIndex = 3
        '
        'DateFixedRadio
        '
        Me.DateFixedRadio.AutoSize = True
        Me.DateFixedRadio.Location = New System.Drawing.Point(8, 77)
        Me.DateFixedRadio.Name = StringTable.ReadText52822Of32()
        Me.DateFixedRadio.Size = New System.Drawing.Size(157, 17)
        Me.DateFixedRadio.TabIndex = 2
        Me.DateFixedRadio.TabStop = True
        Me.DateFixedRadio.Text = StringTable.ReadText52274Of56()
        Me.DateFixedRadio.UseVisualStyleBackColor = True
        '
        'DateCustomRadio
        '
        Me.DateCustomRadio.AutoSize = True
        Me.DateCustomRadio.Location = New System.Drawing.Point(8, 28)
        Me.DateCustomRadio.Name = StringTable.ReadText67702Of34()
        Me.DateCustomRadio.Size = New System.Drawing.Size(86, 17)
        Me.DateCustomRadio.TabIndex = 1
        Me.DateCustomRadio.TabStop = True
        Me.DateCustomRadio.Text = StringTable.ReadText46540Of26()
        Me.DateCustomRadio.UseVisualStyleBackColor = True
        '
        'DateDefaultRadio
        '
        Me.DateDefaultRadio.AutoSize = True
        Me.DateDefaultRadio.Checked = True
        Me.DateDefaultRadio.Location = New System.Drawing.Point(8, 5)
        Me.DateDefaultRadio.Name = StringTable.ReadText51040Of34()
        Me.DateDefaultRadio.Size = New System.Drawing.Size(140, 17)
        Me.DateDefaultRadio.TabIndex = 0
        Me.DateDefaultRadio.TabStop = True
        Me.DateDefaultRadio.Text = StringTable.ReadText50444Of46()
        Me.DateDefaultRadio.UseVisualStyleBackColor = True
        '
        'IconList
        '
        Me.IconList.ImageStream = CType(resources.GetObject(StringTable.ReadText74156Of44()), System.Windows.Forms.ImageListStreamer)
        Me.IconList.TransparentColor = System.Drawing.Color.Transparent
        Me.IconList.Images.SetKeyName(0, StringTable.ReadText49900Of20())
        Me.IconList.Images.SetKeyName(1, StringTable.ReadText65158Of16())
        '
        'FieldList
        '
        Me.FieldList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.NameColumn, Me.ValueColumn})
        Me.FieldList.FullRowSelect = True
        Me.FieldList.HideSelection = False
        Me.FieldList.LargeImageList = Me.IconList
        Me.FieldList.Location = New System.Drawing.Point(2, 3)
        Me.FieldList.MultiSelect = False
        Me.FieldList.Name = StringTable.ReadText2028Of52()
        Me.FieldList.Size = New System.Drawing.Size(364, 290)
        Me.FieldList.TabIndex = 7
        Me.FieldList.UseCompatibleStateImageBehavior = False
        Me.FieldList.View = System.Windows.Forms.View.Details
        '
        'NameColumn
        '
        Me.NameColumn.Text = StringTable.ReadText1176Of8()
        Me.NameColumn.Width = 140
        '
        'ValueColumn
        '
        Me.ValueColumn.Text = StringTable.ReadText5112Of10()
        Me.ValueColumn.Width = 192
        '
        'ApplyButton
        '
        Me.ApplyButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ApplyButton.Location = New System.Drawing.Point(536, 212)
        Me.ApplyButton.Name = StringTable.ReadText64450Of28()
        Me.ApplyButton.Size = New System.Drawing.Size(84, 23)
        Me.ApplyButton.TabIndex = 8
        Me.ApplyButton.Text = StringTable.ReadText47844Of20()
        Me.HintToolTip.SetToolTip(Me.ApplyButton, StringTable.ReadText47660Of66())
        Me.ApplyButton.UseVisualStyleBackColor = True
        '
        'UserPanel
        '
        Me.UserPanel.Controls.Add(Me.UserNoChangeRadio)
        Me.UserPanel.Controls.Add(Me.UserTextBox)
        Me.UserPanel.Controls.Add(Me.UserCombo)
        Me.UserPanel.Controls.Add(Me.UserListRadio)
        Me.UserPanel.Controls.Add(Me.UserTextRadio)
        Me.UserPanel.Controls.Add(Me.UserDefaultRadio)
        Me.UserPanel.Location = New System.Drawing.Point(0, 0)
        Me.UserPanel.Name = StringTable.ReadText62278Of32()
        Me.UserPanel.Size = New System.Drawing.Size(226, 169)
        Me.UserPanel.TabIndex = 14
        '
        'UserNoChangeRadio
        '
        Me.UserNoChangeRadio.AutoSize = True
        Me.UserNoChangeRadio.Location = New System.Drawing.Point(8, 128)
        Me.UserNoChangeRadio.Name = StringTable.ReadText46366Of52()
        Me.UserNoChangeRadio.Size = New System.Drawing.Size(210, 17)
        Me.UserNoChangeRadio.TabIndex = 9
        Me.UserNoChangeRadio.TabStop = True
        Me.UserNoChangeRadio.Text = StringTable.ReadText42954Of78()
        Me.UserNoChangeRadio.UseVisualStyleBackColor = True
        '
        'UserTextBox
        '
        Me.UserTextBox.Enabled = False
        Me.UserTextBox.Location = New System.Drawing.Point(26, 49)
        Me.UserTextBox.Name = StringTable.ReadText45454Of36()
        Me.UserTextBox.Size = New System.Drawing.Size(197, 21)
        Me.UserTextBox.TabIndex = 8
        '
        'UserCombo
        '
        Me.UserCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.UserCombo.Enabled = False
        Me.UserCombo.FormattingEnabled = True
        Me.UserCombo.Location = New System.Drawing.Point(26, 100)
        Me.UserCombo.Name = StringTable.ReadText45084Of36()
        Me.UserCombo.Size = New System.Drawing.Size(197, 21)
        Me.UserCombo.TabIndex = 4
        '
        'UserListRadio
        '
        Me.UserListRadio.AutoSize = True
        Me.UserListRadio.Location = New System.Drawing.Point(8, 78)
        Me.UserListRadio.Name = StringTable.ReadText814Of32()
        Me.UserListRadio.Size = New System.Drawing.Size(157, 17)
        Me.UserListRadio.TabIndex = 2
        Me.UserListRadio.TabStop = True
        Me.UserListRadio.Text = StringTable.ReadText52274Of56()
        Me.UserListRadio.UseVisualStyleBackColor = True
        '
        'UserTextRadio
        '
        Me.UserTextRadio.AutoSize = True
        Me.UserTextRadio.Location = New System.Drawing.Point(8, 29)
        Me.UserTextRadio.Name = StringTable.ReadText59708Of34()
        Me.UserTextRadio.Size = New System.Drawing.Size(114, 17)
        Me.UserTextRadio.TabIndex = 1
        Me.UserTextRadio.TabStop = True
        Me.UserTextRadio.Text = StringTable.ReadText43408Of36()
        Me.UserTextRadio.UseVisualStyleBackColor = True
        '
        'UserDefaultRadio
        '
        Me.UserDefaultRadio.AutoSize = True
        Me.UserDefaultRadio.Checked = True
        Me.UserDefaultRadio.Location = New System.Drawing.Point(8, 5)
        Me.UserDefaultRadio.Name = StringTable.ReadText43192Of34()
        Me.UserDefaultRadio.Size = New System.Drawing.Size(140, 17)
        Me.UserDefaultRadio.TabIndex = 0
        Me.UserDefaultRadio.TabStop = True
        Me.UserDefaultRadio.Text = StringTable.ReadText50444Of46()
        Me.UserDefaultRadio.UseVisualStyleBackColor = True
        '
        'ContentTypePanel
        '
        Me.ContentTypePanel.Controls.Add(Me.ContentTypeTextBox)
        Me.ContentTypePanel.Controls.Add(Me.ContentTypeCombo)
        Me.ContentTypePanel.Controls.Add(Me.ContentTypeListRadio)
        Me.ContentTypePanel.Controls.Add(Me.ContentTypeTextRadio)
        Me.ContentTypePanel.Controls.Add(Me.ContentTypeDefaultRadio)
        Me.ContentTypePanel.Location = New System.Drawing.Point(0, 0)
        Me.ContentTypePanel.Name = StringTable.ReadText42602Of32()
        Me.ContentTypePanel.Size = New System.Drawing.Size(226, 169)
        Me.ContentTypePanel.TabIndex = 15
        '
        'ContentTypeTextBox
        '
        Me.ContentTypeTextBox.Enabled = False
        Me.ContentTypeTextBox.Location = New System.Drawing.Point(26, 51)
        Me.ContentTypeTextBox.Name = StringTable.ReadText73368Of52()
        Me.ContentTypeTextBox.Size = New System.Drawing.Size(197, 21)
        Me.ContentTypeTextBox.TabIndex = 7
        '
        'ContentTypeCombo
        '
        Me.ContentTypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ContentTypeCombo.Enabled = False
        Me.ContentTypeCombo.FormattingEnabled = True
        Me.ContentTypeCombo.Location = New System.Drawing.Point(26, 101)
        Me.ContentTypeCombo.Name = StringTable.ReadText40984Of50()
        Me.ContentTypeCombo.Size = New System.Drawing.Size(197, 21)
        Me.ContentTypeCombo.TabIndex = 5
        '
        'ContentTypeListRadio
        '
        Me.ContentTypeListRadio.AutoSize = True
        Me.ContentTypeListRadio.Location = New System.Drawing.Point(8, 78)
        Me.ContentTypeListRadio.Name = StringTable.ReadText56372Of46()
        Me.ContentTypeListRadio.Size = New System.Drawing.Size(157, 17)
        Me.ContentTypeListRadio.TabIndex = 2
        Me.ContentTypeListRadio.TabStop = True
        Me.ContentTypeListRadio.Text = StringTable.ReadText52274Of56()
        Me.ContentTypeListRadio.UseVisualStyleBackColor = True
        '
        'ContentTypeTextRadio
        '
        Me.ContentTypeTextRadio.AutoSize = True
        Me.ContentTypeTextRadio.Location = New System.Drawing.Point(8, 28)
        Me.ContentTypeTextRadio.Name = StringTable.ReadText39972Of50()
        Me.ContentTypeTextRadio.Size = New System.Drawing.Size(126, 17)
        Me.ContentTypeTextRadio.TabIndex = 1
        Me.ContentTypeTextRadio.TabStop = True
        Me.ContentTypeTextRadio.Text = StringTable.ReadText54998Of42()
        Me.ContentTypeTextRadio.UseVisualStyleBackColor = True
        '
        'ContentTypeDefaultRadio
        '
        Me.ContentTypeDefaultRadio.AutoSize = True
        Me.ContentTypeDefaultRadio.Checked = True
        Me.ContentTypeDefaultRadio.Location = New System.Drawing.Point(8, 5)
        Me.ContentTypeDefaultRadio.Name = StringTable.ReadText38750Of48()
        Me.ContentTypeDefaultRadio.Size = New System.Drawing.Size(145, 17)
        Me.ContentTypeDefaultRadio.TabIndex = 0
        Me.ContentTypeDefaultRadio.TabStop = True
        Me.ContentTypeDefaultRadio.Text = StringTable.ReadText38100Of48()
        Me.ContentTypeDefaultRadio.UseVisualStyleBackColor = True
        '
        'ApprovalPanel
        '
        Me.ApprovalPanel.Controls.Add(Me.ApprovalPendingRadio)
        Me.ApprovalPanel.Controls.Add(Me.ApprovalListRadio)
        Me.ApprovalPanel.Controls.Add(Me.ApprovalCombo)
        Me.ApprovalPanel.Controls.Add(Me.ApprovalStatusCombo)
        Me.ApprovalPanel.Controls.Add(Me.ApprovalChoiceRadio)
        Me.ApprovalPanel.Location = New System.Drawing.Point(0, 0)
        Me.ApprovalPanel.Name = StringTable.ReadText52356Of40()
        Me.ApprovalPanel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ApprovalPanel.Size = New System.Drawing.Size(226, 169)
        Me.ApprovalPanel.TabIndex = 13
        '
        'ApprovalPendingRadio
        '
        Me.ApprovalPendingRadio.AutoSize = True
        Me.ApprovalPendingRadio.Checked = True
        Me.ApprovalPendingRadio.Location = New System.Drawing.Point(8, 6)
        Me.ApprovalPendingRadio.Name = StringTable.ReadText36770Of54()
        Me.ApprovalPendingRadio.Size = New System.Drawing.Size(158, 17)
        Me.ApprovalPendingRadio.TabIndex = 0
        Me.ApprovalPendingRadio.TabStop = True
        Me.ApprovalPendingRadio.Text = StringTable.ReadText65998Of54()
        Me.ApprovalPendingRadio.UseVisualStyleBackColor = True
        '
        'ApprovalListRadio
        '
        Me.ApprovalListRadio.AutoSize = True
        Me.ApprovalListRadio.Location = New System.Drawing.Point(8, 78)
        Me.ApprovalListRadio.Name = StringTable.ReadText50134Of52()
        Me.ApprovalListRadio.Size = New System.Drawing.Size(157, 17)
        Me.ApprovalListRadio.TabIndex = 2
        Me.ApprovalListRadio.TabStop = True
        Me.ApprovalListRadio.Text = StringTable.ReadText52274Of56()
        Me.ApprovalListRadio.UseVisualStyleBackColor = True
        '
        'ApprovalCombo
        '
        Me.ApprovalCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ApprovalCombo.Enabled = False
        Me.ApprovalCombo.FormattingEnabled = True
        Me.ApprovalCombo.Location = New System.Drawing.Point(26, 101)
        Me.ApprovalCombo.Name = StringTable.ReadText34306Of56()
        Me.ApprovalCombo.Size = New System.Drawing.Size(197, 21)
        Me.ApprovalCombo.TabIndex = 4
        '
        'ApprovalStatusCombo
        '
        Me.ApprovalStatusCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ApprovalStatusCombo.Enabled = False
        Me.ApprovalStatusCombo.FormattingEnabled = True
        Me.ApprovalStatusCombo.Items.AddRange(New Object() {StringTable.ReadText40606Of16(), StringTable.ReadText40330Of16(), StringTable.ReadText40460Of14(), StringTable.ReadText40100Of10(), StringTable.ReadText3298Of18()})
        Me.ApprovalStatusCombo.Location = New System.Drawing.Point(27, 50)
        Me.ApprovalStatusCombo.Name = StringTable.ReadText64104Of60()
        Me.ApprovalStatusCombo.Size = New System.Drawing.Size(197, 21)
        Me.ApprovalStatusCombo.TabIndex = 8
        '
        'ApprovalChoiceRadio
        '
        Me.ApprovalChoiceRadio.AutoSize = True
        Me.ApprovalChoiceRadio.Location = New System.Drawing.Point(8, 30)
        Me.ApprovalChoiceRadio.Name = StringTable.ReadText32224Of56()
        Me.ApprovalChoiceRadio.Size = New System.Drawing.Size(139, 17)
        Me.ApprovalChoiceRadio.TabIndex = 9
        Me.ApprovalChoiceRadio.TabStop = True
        Me.ApprovalChoiceRadio.Text = StringTable.ReadText31618Of48()
        Me.ApprovalChoiceRadio.UseVisualStyleBackColor = True
        '
        'CommentTextBox
        '
        Me.CommentTextBox.Enabled = False
        Me.CommentTextBox.Location = New System.Drawing.Point(26, 52)
        Me.CommentTextBox.Name = StringTable.ReadText30402Of62()
        Me.CommentTextBox.Size = New System.Drawing.Size(197, 21)
        Me.CommentTextBox.TabIndex = 6
        '
        'DividerGroup
        '
        Me.DividerGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DividerGroup.Location = New System.Drawing.Point(375, -5)
        Me.DividerGroup.Name = StringTable.ReadText30464Of18()
        Me.DividerGroup.Size = New System.Drawing.Size(2, 311)
        Me.DividerGroup.TabIndex = 19
        Me.DividerGroup.TabStop = False
        '
        'CommentPanel
        '
        Me.CommentPanel.Controls.Add(Me.CommentCombo)
        Me.CommentPanel.Controls.Add(Me.CommentNoneRadio)
        Me.CommentPanel.Controls.Add(Me.CommentListRadio)
        Me.CommentPanel.Controls.Add(Me.CommentTextRadio)
        Me.CommentPanel.Controls.Add(Me.CommentTextBox)
        Me.CommentPanel.Location = New System.Drawing.Point(0, 0)
        Me.CommentPanel.Name = StringTable.ReadText29730Of42()
        Me.CommentPanel.Size = New System.Drawing.Size(226, 169)
        Me.CommentPanel.TabIndex = 20
        Me.CommentPanel.Visible = False
        '
        'CommentCombo
        '
        Me.CommentCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CommentCombo.Enabled = False
        Me.CommentCombo.FormattingEnabled = True
        Me.CommentCombo.Location = New System.Drawing.Point(26, 102)
        Me.CommentCombo.Name = StringTable.ReadText28930Of60()
        Me.CommentCombo.Size = New System.Drawing.Size(197, 21)
        Me.CommentCombo.TabIndex = 7
        '
        'CommentNoneRadio
        '
        Me.CommentNoneRadio.AutoSize = True
        Me.CommentNoneRadio.Checked = True
        Me.CommentNoneRadio.Location = New System.Drawing.Point(6, 6)
        Me.CommentNoneRadio.Name = StringTable.ReadText27806Of58()
        Me.CommentNoneRadio.Size = New System.Drawing.Size(174, 17)
        Me.CommentNoneRadio.TabIndex = 8
        Me.CommentNoneRadio.TabStop = True
        Me.CommentNoneRadio.Text = StringTable.ReadText26580Of54()
        Me.CommentNoneRadio.UseVisualStyleBackColor = True
        '
        'CommentListRadio
        '
        Me.CommentListRadio.AutoSize = True
        Me.CommentListRadio.Location = New System.Drawing.Point(6, 79)
        Me.CommentListRadio.Name = StringTable.ReadText25758Of58()
        Me.CommentListRadio.Size = New System.Drawing.Size(157, 17)
        Me.CommentListRadio.TabIndex = 1
        Me.CommentListRadio.TabStop = True
        Me.CommentListRadio.Text = StringTable.ReadText52274Of56()
        Me.CommentListRadio.UseVisualStyleBackColor = True
        '
        'CommentTextRadio
        '
        Me.CommentTextRadio.AutoSize = True
        Me.CommentTextRadio.Location = New System.Drawing.Point(6, 29)
        Me.CommentTextRadio.Name = StringTable.ReadText25026Of60()
        Me.CommentTextRadio.Size = New System.Drawing.Size(139, 17)
        Me.CommentTextRadio.TabIndex = 0
        Me.CommentTextRadio.TabStop = True
        Me.CommentTextRadio.Text = StringTable.ReadText24070Of44()
        Me.CommentTextRadio.UseVisualStyleBackColor = True
        '
        'ContentPanel
        '
        Me.ContentPanel.Controls.Add(Me.UserPanel)
        Me.ContentPanel.Controls.Add(Me.ApprovalPanel)
        Me.ContentPanel.Controls.Add(Me.DatePanel)
        Me.ContentPanel.Controls.Add(Me.ContentTypePanel)
        Me.ContentPanel.Controls.Add(Me.CommentPanel)
        Me.ContentPanel.Location = New System.Drawing.Point(390, 39)
        Me.ContentPanel.Name = StringTable.TextAt26538Len12()
        Me.ContentPanel.Size = New System.Drawing.Size(229, 166)
        Me.ContentPanel.TabIndex = 10
        '
        'StatusLabel
        '
        Me.StatusLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.StatusLabel.Font = New System.Drawing.Font(StringTable.TextAt39488Len12(), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusLabel.Location = New System.Drawing.Point(384, 257)
        Me.StatusLabel.Name = StringTable.ReadText23344Of36()
        Me.StatusLabel.Size = New System.Drawing.Size(249, 36)
        Me.StatusLabel.TabIndex = 20
        Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'IconLabel
        '
        Me.IconLabel.BackColor = System.Drawing.SystemColors.Control
        Me.IconLabel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.IconLabel.ImageList = Me.IconList
        Me.IconLabel.Location = New System.Drawing.Point(392, 6)
        Me.IconLabel.Name = StringTable.ReadText22754Of36()
        Me.IconLabel.Size = New System.Drawing.Size(25, 25)
        Me.IconLabel.TabIndex = 21
        Me.IconLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TitleLabel
        '
        Me.TitleLabel.Font = New System.Drawing.Font(StringTable.TextAt39488Len12(), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleLabel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.TitleLabel.Location = New System.Drawing.Point(413, 6)
        Me.TitleLabel.Name = StringTable.ReadText22208Of34()
        Me.TitleLabel.Size = New System.Drawing.Size(191, 25)
        Me.TitleLabel.TabIndex = 22
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DefaultToolTip
        '
        Me.DefaultToolTip.IsBalloon = True
        '
        'HintToolTip
        '
        Me.HintToolTip.AutoPopDelay = 5000
        Me.HintToolTip.InitialDelay = 100
        Me.HintToolTip.IsBalloon = True
        Me.HintToolTip.ReshowDelay = 100
        Me.HintToolTip.ShowAlways = True
        Me.HintToolTip.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.HintToolTip.ToolTipTitle = StringTable.ReadText21480Of20()
        '
        'MetadataOptionsPage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.IconLabel)
        Me.Controls.Add(Me.StatusLabel)
        Me.Controls.Add(Me.ContentPanel)
        Me.Controls.Add(Me.DividerGroup)
        Me.Controls.Add(Me.ApplyButton)
        Me.Controls.Add(Me.FieldList)
        Me.Description = StringTable.ReadText37354Of262()
        Me.Name = StringTable.TextAt2028Len44()
        Me.Size = New System.Drawing.Size(643, 308)
        Me.Title = StringTable.ReadText16074Of26()
        Me.DatePanel.ResumeLayout(False)
        Me.DatePanel.PerformLayout()
        Me.UserPanel.ResumeLayout(False)
        Me.UserPanel.PerformLayout()
        Me.ContentTypePanel.ResumeLayout(False)
        Me.ContentTypePanel.PerformLayout()
        Me.ApprovalPanel.ResumeLayout(False)
        Me.ApprovalPanel.PerformLayout()
        Me.CommentPanel.ResumeLayout(False)
        Me.CommentPanel.PerformLayout()
        Me.ContentPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DatePanel As System.Windows.Forms.Panel
    Friend WithEvents DateListCombo As System.Windows.Forms.ComboBox
    Friend WithEvents DatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateFixedRadio As System.Windows.Forms.RadioButton
    Friend WithEvents DateCustomRadio As System.Windows.Forms.RadioButton
    Friend WithEvents DateDefaultRadio As System.Windows.Forms.RadioButton
    Friend WithEvents DateNoChangeRadio As System.Windows.Forms.RadioButton
    Friend WithEvents IconList As System.Windows.Forms.ImageList
    Friend WithEvents FieldList As System.Windows.Forms.ListView
    Friend WithEvents NameColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents ValueColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents ApplyButton As System.Windows.Forms.Button
    Friend WithEvents UserPanel As System.Windows.Forms.Panel
    Friend WithEvents UserNoChangeRadio As System.Windows.Forms.RadioButton
    Friend WithEvents UserTextBox As System.Windows.Forms.TextBox
    Friend WithEvents UserCombo As System.Windows.Forms.ComboBox
    Friend WithEvents UserListRadio As System.Windows.Forms.RadioButton
    Friend WithEvents UserTextRadio As System.Windows.Forms.RadioButton
    Friend WithEvents UserDefaultRadio As System.Windows.Forms.RadioButton
    Friend WithEvents ContentTypePanel As System.Windows.Forms.Panel
    Friend WithEvents ContentTypeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ContentTypeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents ContentTypeListRadio As System.Windows.Forms.RadioButton
    Friend WithEvents ContentTypeTextRadio As System.Windows.Forms.RadioButton
    Friend WithEvents ContentTypeDefaultRadio As System.Windows.Forms.RadioButton
    Friend WithEvents ApprovalPanel As System.Windows.Forms.Panel
    Friend WithEvents ApprovalChoiceRadio As System.Windows.Forms.RadioButton
    Friend WithEvents ApprovalStatusCombo As System.Windows.Forms.ComboBox
    Friend WithEvents CommentTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ApprovalCombo As System.Windows.Forms.ComboBox
    Friend WithEvents ApprovalListRadio As System.Windows.Forms.RadioButton
    Friend WithEvents ApprovalPendingRadio As System.Windows.Forms.RadioButton
    Private WithEvents DividerGroup As System.Windows.Forms.GroupBox
    Friend WithEvents CommentPanel As System.Windows.Forms.Panel
    Friend WithEvents CommentCombo As System.Windows.Forms.ComboBox
    Friend WithEvents CommentListRadio As System.Windows.Forms.RadioButton
    Friend WithEvents CommentTextRadio As System.Windows.Forms.RadioButton
    Friend WithEvents CommentNoneRadio As System.Windows.Forms.RadioButton
    Friend WithEvents ContentPanel As System.Windows.Forms.Panel
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents IconLabel As System.Windows.Forms.Label
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents DefaultToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents HintToolTip As System.Windows.Forms.ToolTip
End Class
End Namespace
