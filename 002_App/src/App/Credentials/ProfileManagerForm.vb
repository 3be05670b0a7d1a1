Imports App.Localization
Imports Pelvera.Office.Application.WindowsManagement

Namespace App.Credentials
Public Class ProfileManagerForm

    Private WithEvents ProgressIndicator As New Wizard.BusyIndicator(False)

    Protected Overrides Sub OnShown(ByVal e As System.EventArgs)
        Try
            Me.Refresh()
            ProgressIndicator.Start(Me, StringTable.EncodedText151(), Nothing)
            SetDisplayState()
        Catch exp As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.EncodedText159(), StringTable.EncodedText164(), exp.Message)
        Finally
            ' Called in Finally so the Shown event still fires when loading fails.
            MyBase.OnShown(e)
        End Try
    End Sub

    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        Try
            ClearProfiles()
        Catch exp As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.EncodedText159(), StringTable.EncodedText163(), exp.Message)
        Finally
            ' Called in Finally so closing completes even if clearing the list throws.
            MyBase.OnClosed(e)
        End Try
    End Sub

#Region "Private Methods"

    Private Sub DisplayProfiles()
        Try
            ' Loading has no countable steps, so only 0 and 100 are reported.
            ProgressIndicator.ShowMarqueeProgress(True)
            ProgressIndicator.UpdateStatus(StringTable.EncodedText152(), 0)
            'Freeze the display update till we complete
            'updating the profiles
            App.Core.GridViewHelper.LockWindowUpdate(ProfileList.Handle)

            'Clear the profile list
            ProfileList.Items.Clear()

            'Add each of the profile to the list box.
            ProfileList.Items.AddRange(App.Core.ProfileManager.GetProfiles())
        Catch exp As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.EncodedText159(), StringTable.TextAt546Len8(), exp.Message)
        Finally
            'Once the display update is completed. Set the
            'updating back to the normal state
            App.Core.GridViewHelper.LockWindowUpdate(IntPtr.Zero)

            ' Redraw is unlocked in Finally so a failed load cannot leave the list frozen, and the
            ' refresh paints the changes made while it was locked.
            ProfileList.Refresh()

            ProgressIndicator.UpdateStatus(StringTable.EncodedText152(), 100)
        End Try
    End Sub

    Private Function RemoveSelectedProfiles() As Boolean
        ' Cleared when any delete fails, so that the Finally block reloads the list from the
        ' catalog and it matches the store again.
        Dim found As Boolean = True
        Dim selectedProfile() As String = Nothing

        Try
            Dim selectedCount As Integer
            Dim processedCount As Integer = 0

            'Get the number of profiles that are selected
            'so that we could do a progress update
            selectedCount = ProfileList.SelectedItems.Count

            'Initialize the progress indicator
            ProgressIndicator.UpdateStatus(StringTable.EncodedText161(), 0)

            'Deleting the profiles will change the selected items
            'collection. So copy it to an array first
            ReDim selectedProfile(selectedCount - 1)

            ' The selection is copied first because removing items below changes SelectedItems
            ' while we loop.
            ProfileList.SelectedItems.CopyTo(selectedProfile, 0)

            For Each profileName As String In selectedProfile
                Try

                    'Delete the selected Profile from the Credential store
                    StoredCredential.Delete(profileName, StoredCredentialType.Win32Password)

                    ' Removed from the list only after the store delete succeeds, so a failed
                    ' delete leaves its name visible.
                    ProfileList.Items.Remove(profileName)

                    processedCount += 1

                    ' The division is floating point before CInt, so 2 of 3 deleted gives 66.67,
                    ' which reports 67.
                    ProgressIndicator.UpdateStatus(StringTable.EncodedText161(), CInt(processedCount / selectedCount * 100))

                Catch exp As Exception
                    Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.EncodedText159(), StringTable.EncodedText162(), exp.Message)
                    found = False
                End Try
            Next
        Catch exp As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.EncodedText159(), StringTable.EncodedText125(), exp.Message)
            found = False
        Finally
            ProgressIndicator.UpdateStatus(StringTable.EncodedText161(), 100)

            If Not found Then
                DisplayProfiles()
            End If

            selectedProfile = Nothing
        End Try
    End Function

    Private Sub ClearProfiles()
        Try

            'Clear the profile list
            ProfileList.Items.Clear()

        Catch exp As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.EncodedText159(), StringTable.EncodedText160(), exp.Message)
        End Try
    End Sub

    Private Sub SetDisplayState()
        ' With no items there is nothing to remove, so the button is disabled.
        RemoveButton.Enabled = ProfileList.Items.Count > 0
    End Sub

#End Region

#Region "Event Handlers"

    Private Sub Me_AddButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddButton.Click
        Dim addSPProfileForm As New AddProfileDialog()
        Dim addProfileDlgResult As DialogResult

        addProfileDlgResult = addSPProfileForm.ShowDialog(Me)

        If addProfileDlgResult = Windows.Forms.DialogResult.OK Then
            Dim update As Boolean = True

            Try
                ProfileList.Items.Add(addSPProfileForm.ProfileName)
            Catch exp As Exception
                MessageBox.Show("The following exception has occured while creating this profile. " & exp.Message, "Profile Creation Failed", MessageBoxButtons.OK, MessageBoxIcon.Information)
                update = False
            End Try

            Me.Refresh()

            ' If the name could not be added, reload the whole list from the catalog instead.
            If Not update Then
                'Display the available profiles again
                ProgressIndicator.Start(Me, StringTable.EncodedText151(), Nothing)
            End If

            'Set the display state based on what items are added or removed
            'from the profile list
            SetDisplayState()

        End If
        addSPProfileForm.Dispose()
    End Sub

    Private Sub Me_RemoveButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveButton.Click

        If ProfileList.SelectedItems.Count > 0 Then
            If MessageBox.Show(StringTable.EncodedText154(), StringTable.EncodedText155(), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                'Remove the selected profiles from the store and update the profile list
                'accordingly
                ProgressIndicator.Start(Me, StringTable.EncodedText153(), Nothing)

                'Set the display state based on what items are added or removed
                'from the profile list
                SetDisplayState()
            End If
        Else
            MessageBox.Show(StringTable.EncodedText156(), StringTable.EncodedText155(), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' These cases pair with the messages passed to ProgressIndicator.Start in OnShown and the
    ''' button handlers, so each key must stay the same in both places or that work never runs.
    ''' </summary>
    Private Sub Me_ProgressChanged(ByVal sender As Object, ByVal args As Wizard.ActionEventArgs) Handles ProgressIndicator.DoWork
        Select Case args.ActionName
            Case StringTable.EncodedText151()
                ProgressIndicator.ShowMarqueeProgress(True)
                DisplayProfiles()
                ProgressIndicator.UpdateStatus(StringTable.EncodedText152(), 100)
            Case StringTable.EncodedText153()
                RemoveSelectedProfiles()
        End Select
    End Sub

#End Region


End Class
End Namespace
