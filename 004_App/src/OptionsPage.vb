' Presents the cleanup choices as four check boxes and refuses to move on until at least one is
' ticked. When the base class calls Save, it copies the box states into the option flags given to
' the constructor. Finish and Back availability is read from the navigator's next and previous
' view names. Ticking select-all forces the tasks box on, so this page never sets FlagThree
' without FlagOne.
Imports System.Windows.Forms

Friend Class OptionsPage
    Implements Wizard.NavigationInformation

    Dim selectedOptions As Options.OptionFlags
    Friend Sub New(ByVal viewName As String, _
        ByVal flags As Options.OptionFlags)
        MyBase.New(viewName)

        selectedOptions = flags

        '' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub
#Region "overrides"


    Public ReadOnly Property SupportsCancel() As Boolean Implements Wizard.NavigationInformation.SupportsCancel
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property SupportsFinish() As Boolean Implements Wizard.NavigationInformation.SupportsFinish
        Get
            ' An empty next view name marks the last page, so Finish is offered there and Next is
            ' not.
            Return Navigator.NextViewName = String.Empty
        End Get
    End Property

    Public ReadOnly Property SupportsBack() As Boolean Implements Wizard.NavigationInformation.SupportsBack
        Get
            Return Not Navigator.PreviousViewName = String.Empty
        End Get
    End Property

    Public ReadOnly Property SupportsNext() As Boolean Implements Wizard.NavigationInformation.SupportsNext
        Get
            Return Not (Navigator.NextViewName = String.Empty)
        End Get
    End Property

    Public ReadOnly Property ValidateOnBack() As Boolean Implements Wizard.NavigationInformation.ValidateOnBack
        Get
            Return False
        End Get
    End Property

#End Region

#Region "Methods"
    Public Overrides Function Validate() As Boolean
        ' Or evaluates all four boxes, and one ticked box is enough to pass. With none ticked, the
        ' message is shown and False is returned.
        If CleanTasksCheckBox.Checked Or CleanFilesCheckBox.Checked Or SelectAllCheckBox.Checked Or CleanCredentialsCheckBox.Checked Then
            Return True
        Else
            MessageBox.Show(EmbeddedStrings.Ύ(), EmbeddedStrings.Ώ(), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
    End Function
    Public Overrides Sub Save()
        Try
            ' Tasks box goes to FlagOne, credentials box to FlagTwo, select-all to FlagThree, and
            ' files box to FlagFour.
            selectedOptions.FlagOne = CleanTasksCheckBox.Checked
            selectedOptions.FlagTwo = CleanCredentialsCheckBox.Checked

            selectedOptions.FlagThree = SelectAllCheckBox.Checked
            selectedOptions.FlagFour = CleanFilesCheckBox.Checked


        Catch ex As Exception
            Logging.LogManager.GetInstance().WriteToLog(EmbeddedStrings.Ί(), EmbeddedStrings.Ό(), ex.Message)
        Finally
            ' Runs even when copying the states fails, so the base save still happens after the
            ' log entry.
            MyBase.Save()
        End Try
    End Sub
#End Region
    Private Sub Options_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CleanFilesCheckBox.CheckedChanged, _
    CleanTasksCheckBox.CheckedChanged, _
    SelectAllCheckBox.CheckedChanged, _
    CleanCredentialsCheckBox.CheckedChanged
        ' One handler serves all four boxes. While select-all is ticked, the tasks box is forced
        ' on and greyed out along with its label. Unticking re-enables it but leaves it ticked.
        If SelectAllCheckBox.Checked Then
            CleanTasksCheckBox.Checked = True
            CleanTasksCheckBox.Enabled = False
            EnableLabel.Enabled = False
        Else
            CleanTasksCheckBox.Enabled = True
            EnableLabel.Enabled = True
        End If
        IsDirty = True
    End Sub
End Class
