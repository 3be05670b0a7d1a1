' Shows a task's folder-update settings as four option controls plus a create-missing-folders
' checkbox, and writes the choices back. Load reads the FolderOptions held by the TaskSettings
' given to the constructor and checks one option by precedence. Save turns the checked option back
' into three flags on that same object, so Load must run before Save. Errors in either method are
' logged, and the base Load or Save still runs. Toggling any control marks the page dirty, and the
' navigation properties follow the navigator's view names.
Imports Pelvera.SPListM.Updating.Model

Namespace App.Localization
Friend Class FolderOptionsPage
    Inherits Wizard.WizardPageBase
    Implements Wizard.NavigationInformation

    ''' <summary>
    ''' Set in Load, not in the constructor; Save writes into whatever object Load captured here.
    ''' </summary>
    Private _folderOptions As FolderOptions
    Private _taskSettings As TaskSettings

    Friend Sub New(ByVal viewName As String, ByVal settings As TaskSettings)
        MyBase.New(viewName)
        Me._taskSettings = settings
        InitializeComponent() 'required
    End Sub

    Public ReadOnly Property SupportsCancel() As Boolean Implements Wizard.NavigationInformation.SupportsCancel
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property SupportsFinish() As Boolean Implements Wizard.NavigationInformation.SupportsFinish
        Get
            ' Finish is offered only on the last page, where the navigator reports an empty next
            ' view name; SupportsNext is its exact opposite.
            Return (Navigator.NextViewName = String.Empty)
        End Get
    End Property
    Public ReadOnly Property SupportsBack() As Boolean Implements Wizard.NavigationInformation.SupportsBack
        Get
            Return (Navigator.PreviousViewName <> String.Empty)
        End Get
    End Property

    Public ReadOnly Property SupportsNext() As Boolean Implements Wizard.NavigationInformation.SupportsNext
        Get
            Return (Navigator.NextViewName <> String.Empty)
        End Get
    End Property

    Public ReadOnly Property ValidateOnBack() As Boolean Implements Wizard.NavigationInformation.ValidateOnBack
        Get
            Return False
        End Get
    End Property


    Public Overrides Sub Load()

        Try
            Me._folderOptions = Me._taskSettings.FolderOptions
            ' The flags are tested in order, so if both UpdateFolderStructureOnly and
            ' UpdateTopLevelOnly are True, only structure-only is shown; flat is checked only when
            ' all three flags are False.
            If _folderOptions.UpdateFolderStructureOnly Then
                UpdateStructureOnlyOption.Checked = True
            Else
                If _folderOptions.UpdateTopLevelOnly Then
                    UpdateTopLevelOption.Checked = True
                Else
                    If _folderOptions.UpdateWithFolderStructure Then
                        UpdateWithStructureOption.Checked = True
                    Else
                        UpdateFlatOption.Checked = True
                    End If
                End If
            End If
            ' The checkbox is made visible on every load, whichever option is chosen.
            CreateUnavailableCheck.Visible = True
            If _folderOptions.CreateUnavailableFolders Then
                CreateUnavailableCheck.Checked = True
            Else
                CreateUnavailableCheck.Checked = False
            End If
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.ReadText1980Of34(), StringTable.TextAt546Len8(), ex.Message)
        Finally
            ' Runs even after a logged failure, so the base page always finishes loading.
            MyBase.Load()
        End Try
    End Sub

    Public Overrides Sub Save()
        'Set with modal options.
        Try
            ' Structure-only also stores UpdateWithFolderStructure as True. Load still shows
            ' structure-only, because that flag is tested first.
            If UpdateStructureOnlyOption.Checked Then
                _folderOptions.UpdateTopLevelOnly = False
                _folderOptions.UpdateWithFolderStructure = True
                _folderOptions.UpdateFolderStructureOnly = True
            Else
                If UpdateTopLevelOption.Checked Then
                    _folderOptions.UpdateTopLevelOnly = True
                    _folderOptions.UpdateWithFolderStructure = False
                    _folderOptions.UpdateFolderStructureOnly = False

                Else
                    If UpdateFlatOption.Checked Then
                        _folderOptions.UpdateTopLevelOnly = False
                        _folderOptions.UpdateWithFolderStructure = False
                        _folderOptions.UpdateFolderStructureOnly = False
                    Else
                        ' If no option is checked, all three flags keep the values they already
                        ' had.
                        If UpdateWithStructureOption.Checked Then
                            _folderOptions.UpdateTopLevelOnly = False
                            _folderOptions.UpdateWithFolderStructure = True
                            _folderOptions.UpdateFolderStructureOnly = False
                        End If
                    End If
                End If
            End If
            If CreateUnavailableCheck.Checked Then
                _folderOptions.CreateUnavailableFolders = True
            Else
                _folderOptions.CreateUnavailableFolders = False
            End If

        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.ReadText1980Of34(), StringTable.TextAt17476Len8(), ex.Message)
        Finally
            MyBase.Save()
        End Try
    End Sub

    ''' <summary>
    ''' One handler serves all five controls, so any checked-state change sets IsDirty.
    ''' </summary>
    Private Sub OptionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles UpdateWithStructureOption.CheckedChanged, UpdateFlatOption.CheckedChanged, UpdateTopLevelOption.CheckedChanged, UpdateStructureOnlyOption.CheckedChanged, CreateUnavailableCheck.CheckedChanged
        Me.IsDirty = True
    End Sub


End Class
End Namespace
