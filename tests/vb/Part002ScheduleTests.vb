Imports Pelvera.Office.Application.Schedule
Imports Xunit

''' <summary>
''' The schedule page's dialogs (Scheduling.*) and the rules they keep the schedule settings to.
''' The page itself (ScheduleWizardPage, with its task-name and run-type checks) stops at its
''' hidden control names (Part002WizardTests). A refused OK shows a message box, which the
''' tests close.
''' </summary>
Public Class Part002ScheduleTests

    ''' <summary>
    ''' Clicks OK on the shown dialog and closes any message box it shows; gives its result.
    ''' </summary>
    Private Shared Function ClickOk(ByVal dialog As Form) As DialogResult
        ' PerformClick does nothing on a button that can't be selected, so the dialog is shown and
        ' pumped first.
        dialog.Show()
        Application.DoEvents()
        ' A refused OK opens a modal message box inside the click handler, and PerformClick
        ' returns only once that box closes. The box's message loop still dispatches this timer's
        ' ticks, which close every form but the dialog, so the test can't hang.
        Using closer As New Timer()
            closer.Interval = 200
            AddHandler closer.Tick, Sub()
                                        ' Copied into a list first, because closing a form removes
                                        ' it from OpenForms during the loop.
                                        For Each open As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form)())
                                            If open IsNot dialog Then open.Close()
                                        Next
                                    End Sub
            closer.Start()
            CType(dialog.AcceptButton, Button).PerformClick()
        End Using
        ' Stays None when the handler refused the input and left the dialog open.
        Return dialog.DialogResult
    End Function

    <Fact>
    Public Sub MonthSelectionNeedsAMonthAndKeepsThemSeparatedByBars()
        Dim settings As New ScheduleTaskSettings()
        settings.SelectedMonths = "March|January"
        Using dialog As New Scheduling.MonthSelectionDialog(settings)
            ' True loads the settings into the controls; the False call further down writes the
            ' controls back into the settings.
            dialog.DoDataExchange(True)
            Assert.Equal(DialogResult.OK, ClickOk(dialog))
            dialog.DoDataExchange(False)
            ' The months come back in calendar order, not in the order they were given.
            Assert.Equal("January|March", settings.SelectedMonths)

            settings.SelectedMonths = ""
            dialog.DoDataExchange(True)
            ' Reset because the first click left it at OK; a refused click does not change it, so
            ' the refusal would be hidden.
            dialog.DialogResult = DialogResult.None
            Assert.Equal(DialogResult.None, ClickOk(dialog))
        End Using
    End Sub

    <Fact>
    Public Sub AdvancedOptionsRefuseAnEndBeforeTheStartAndAShortRepetition()
        Dim settings As New ScheduleTaskSettings()
        ' The end date is one day before the start, so the first click must be refused.
        settings.StartDate = New Date(2030, 5, 10).ToShortDateString()
        settings.HasEndDate = True
        settings.EndDate = New Date(2030, 5, 9).ToShortDateString()
        Using dialog As New Scheduling.AdvancedScheduleDialog(settings)
            dialog.DoDataExchange(True)
            Assert.Equal(DialogResult.None, ClickOk(dialog))

            settings.EndDate = New Date(2030, 6, 1).ToShortDateString()
            settings.IsRepeated = True
            ' With repetition on and a count of 30, a duration of 30 is refused, while 120 (below)
            ' is accepted.
            settings.RepeatedCount = 30
            settings.RepeatedDuration = 30
            dialog.DoDataExchange(True)
            Assert.Equal(DialogResult.None, ClickOk(dialog))

            settings.RepeatedDuration = 120
            dialog.DoDataExchange(True)
            Assert.Equal(DialogResult.OK, ClickOk(dialog))
            dialog.DoDataExchange(False)
            ' The short date string round-trips through CDate under the same culture.
            Assert.Equal(New Date(2030, 6, 1), CDate(settings.EndDate))
            Assert.Equal(120, settings.RepeatedDuration)
        End Using
    End Sub

    <Fact>
    Public Sub CredentialsNeedTheSamePasswordTwice()
        Dim settings As New ScheduleTaskSettings()
        settings.UserName = "CORP\bob"
        Using dialog As New Scheduling.CredentialsDialog(settings)
            ' The boxes are taken in the form's Controls order; indexes 1 and 2 are used as the
            ' password and its repetition, so reordering the controls breaks this test.
            Dim boxes As List(Of TextBox) = dialog.Controls.OfType(Of TextBox)().ToList()
            boxes(1).Text = "secret"
            boxes(2).Text = "other"
            ' The two passwords differ, so OK is refused and the dialog stays open.
            Assert.Equal(DialogResult.None, ClickOk(dialog))
            boxes(2).Text = "secret"
            Assert.Equal(DialogResult.OK, ClickOk(dialog))
            dialog.DoDataExchange(False)
            Assert.Equal("CORP\bob", settings.UserName)
            Assert.Equal("secret", settings.Password)
            Assert.True(settings.HasPasswordChanged)
        End Using
    End Sub
End Class
