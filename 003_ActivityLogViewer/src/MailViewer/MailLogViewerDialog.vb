Imports System.IO
Imports App.Modes

Namespace MailViewer

    ''' <summary>
    ''' The history viewer: one run of a task with its times, remarks and account, and the
    ''' viewer's activity pages (007 ActivityViews); Previous and Next walk the controller's runs.
    ''' </summary>
    Public Class MailLogViewerDialog
        Inherits Form

        ''' <summary>
        ''' Shows one task run at a time from a navigator in a Windows Forms dialog, with a summary
        ''' label, one tab per activity page and Close, Next and Previous buttons. The constructor
        ''' lays out the form, adds a tab for each page the viewer lists and initializes it by name,
        ''' then shows the current run. ShowRun marks the run read, fills the title and summary,
        ''' points the viewer at the run's log path, reloads every page and sets which buttons are
        ''' enabled. The Next and Previous buttons move the navigator and redraw only when the move
        ''' succeeds.
        ''' </summary>
        Private ReadOnly m_Controller As App.Core.IActivityLogNavigator
        Private ReadOnly m_Viewer As App.Core.ITaskActivityViewer
        Private ReadOnly m_SummaryLabel As New Label()
        Private ReadOnly m_PageTabs As New TabControl()
        Private ReadOnly m_ButtonPanel As New FlowLayoutPanel()
        Private WithEvents m_CloseButton As New Button()
        Private WithEvents m_NextButton As New Button()
        Private WithEvents m_PreviousButton As New Button()

        Public Sub New(ByVal controller As App.Core.IActivityLogNavigator, ByVal viewer As App.Core.ITaskActivityViewer)
            m_Controller = controller
            m_Viewer = viewer
            ClientSize = New Size(600, 420)
            m_SummaryLabel.Dock = DockStyle.Top
            m_SummaryLabel.Height = 84
            m_PageTabs.Dock = DockStyle.Fill
            m_ButtonPanel.Dock = DockStyle.Bottom
            m_ButtonPanel.Height = 32
            m_ButtonPanel.FlowDirection = FlowDirection.RightToLeft
            m_CloseButton.Text = TextResources.CloseButtonText
            ' With this result and CancelButton set, Close or Escape ends the dialog without a
            ' click handler.
            m_CloseButton.DialogResult = DialogResult.Cancel
            m_NextButton.Text = TextResources.NEXTBUTTONTEXT
            m_PreviousButton.Text = TextResources.PREVIOUSBUTTONTEXT
            ' Right-to-left flow puts Close, the first one added, at the right edge, with Next and
            ' then Previous to its left.
            m_ButtonPanel.Controls.AddRange(New Control() {m_CloseButton, m_NextButton, m_PreviousButton})
            CancelButton = m_CloseButton
            ' Docking lays out the controls added last first, so the label and button panel claim
            ' their edges before the tabs fill the rest.
            Controls.Add(m_PageTabs)
            Controls.Add(m_SummaryLabel)
            Controls.Add(m_ButtonPanel)
            For Each page As ActivityViews.IPageView In viewer.TaskActivityPages
                Dim pageTab As New TabPage(page.PageViewName)
                ' CType throws if a page's View is not a Control.
                Dim pageControl As Control = CType(page.View, Control)
                pageControl.Dock = DockStyle.Fill
                pageTab.Controls.Add(pageControl)
                m_PageTabs.TabPages.Add(pageTab)
                viewer.Initialize(page.PageViewName)
            Next
            ShowRun()
        End Sub

        ''' <summary>
        ''' The viewer of a run: a browser page on the run's activity folder.
        ''' </summary>
        Public Shared Function CreateViewer(ByVal run As App.Core.ITaskActivityRecord) As App.Core.PageView
            Dim viewer As New App.Core.PageView()
            viewer.TaskName = run.TaskName
            viewer.TaskType = run.TaskType
            viewer.ActivityLogPath = run.ActivityLogPath
            ' Path.Combine returns ActivityLogPath alone if that path is rooted.
            viewer.LogFolder = Path.Combine(App.Core.ActivityLogStore.GetApplicationPath(), run.ActivityLogPath)
            viewer.TaskActivityPages = New List(Of ActivityViews.IPageView)
            viewer.TaskActivityPages.Add(New ActivityViews.BrowserPageView(TextResources.LOGLABELTEXT))
            Return viewer
        End Function

        Private Sub ShowRun()
            m_Controller.SetFlagAsRead()
            Text = m_Controller.TaskName & App.Core.ProductInfo.TitleSeparator & m_Controller.StartTime
            m_SummaryLabel.Text = String.Format(TextResources.RUNSUMMARYFORMAT, m_Controller.StartTime, m_Controller.EndTime, _
                m_Controller.ElapsedTime, m_Controller.Remarks, m_Controller.SourceDomainUserName)
            ' The path is set before the pages load so that each page loads this run and not the
            ' previous one.
            m_Viewer.ActivityLogPath = m_Controller.ActivityLogPath
            For Each page As ActivityViews.IPageView In m_Viewer.TaskActivityPages
                m_Viewer.Load(page.PageViewName)
                If TypeOf page.ContentView Is WebBrowser Then
                    ' Browser content goes to the same folder CreateViewer builds, the application
                    ' path combined with the run's log path.
                    CType(page.ContentView, WebBrowser).Navigate(Path.Combine(App.Core.ActivityLogStore.GetApplicationPath(), m_Controller.ActivityLogPath))
                End If
            Next
            ' Both buttons are recomputed on every run shown, so they follow the navigator's
            ' position after each move.
            m_PreviousButton.Enabled = m_Controller.CanMovePrevious()
            m_NextButton.Enabled = m_Controller.CanMoveNext()
        End Sub

        Private Sub m_NextButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles m_NextButton.Click
            ' DoNext reports whether it moved; if it did not, the current run stays on screen
            ' unchanged.
            If m_Controller.DoNext() Then
                ShowRun()
            End If
        End Sub

        Private Sub m_PreviousButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles m_PreviousButton.Click
            If m_Controller.DoPrevious() Then
                ShowRun()
            End If
        End Sub

    End Class

End Namespace
