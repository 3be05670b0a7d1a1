' Lets the user pick one of two task kinds from a list and exposes the pick through
' SelectedTaskType. The selection and double-click handlers write the shared _slectionKind field
' and the matching description. The list's first row maps to one kind and every other row maps to
' the other. The dialog closes with OK on a double-click, or on the OK button when a row is
' selected.
Imports App.Modes

Namespace ActivityLogViewer

    Partial Public Class TaskSelectionDialog

        ''' <summary>
        ''' Starts at the same value that row 0 selects, so SelectedTaskType has a value before any
        ''' selection event fires.
        ''' </summary>
        Private _slectionKind As String = TextResources.rd()

        Public Sub New()
            MyBase.New()

            'This call is required by the Windows Form Designer.
            InitializeComponent()

        End Sub

        Public ReadOnly Property SelectedTaskType() As String
            Get
                Return Me._slectionKind
            End Get
        End Property

        ''' <summary>
        ''' Takes the kind from the sender's Tag. A button without a Tag leaves the current kind
        ''' unchanged.
        ''' </summary>
        Private Sub RadioCheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
            Dim target As RadioButton = DirectCast(sender, RadioButton)
            If target.Tag IsNot Nothing Then
                Me._slectionKind = CStr(target.Tag)

            End If

        End Sub

        Private Sub TaskListView_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TaskListView.DoubleClick
            Dim selectedItem As ListViewItem = Me.TaskListView.SelectedItems(0)
            ' This handler decides by item text, while the selection handler decides by row index.
            ' Setting DialogResult closes the modal dialog.
            If selectedItem.Text = TextResources.aam() Then
                _slectionKind = TextResources.rd()
                Me.DescriptionLabel.Text = TextResources.aak()
                Me.DialogResult = DialogResult.OK
            Else
                _slectionKind = TextResources.qo()
                DescriptionLabel.Text = TextResources.aal()
                Me.DialogResult = DialogResult.OK
            End If


        End Sub

        Private Sub TaskListView_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TaskListView.SelectedIndexChanged
            Dim selectedItem As ListViewItem
            For Each selectedItem In Me.TaskListView.SelectedItems
                ' With several rows selected, the last item in the loop determines the kind.
                If selectedItem.Index = 0 Then
                    _slectionKind = TextResources.rd()
                    Me.DescriptionLabel.Text = TextResources.aak()
                Else
                    _slectionKind = TextResources.qo()
                    DescriptionLabel.Text = TextResources.aal()
                End If
            Next
        End Sub

        Private Sub TaskSelectionDialog_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
            TaskListView.FullRowSelect = True
            ' Preselecting row 0 raises SelectedIndexChanged, so the description label is filled
            ' before the user acts.
            TaskListView.Items(0).Selected = True

        End Sub

        Private Sub TaskOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
            ' With nothing selected, the dialog stays open and shows a message instead.
            If Me.TaskListView.SelectedIndices.Count <> 0 Then
                Me.DialogResult = DialogResult.OK
            Else
                MessageBox.Show(TextResources.aaj(), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End Sub
    End Class

End Namespace
