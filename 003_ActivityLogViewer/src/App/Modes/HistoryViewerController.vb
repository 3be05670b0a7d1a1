Imports System.IO

Namespace App.Modes

    ''' <summary>
    ''' Loads a task for the main window: its settings file into the details browser and the
    ''' schedule this program keeps for it, whose account is the task's user.
    ''' </summary>
    Public Class HistoryViewerController

        Private ReadOnly m_Task As Pelvera.SPListM.TaskBase
        Private ReadOnly m_Browser As WebBrowser
        Private m_bCancel As Boolean = False

        Public Sub New(ByVal taskName As String, ByVal taskType As String, ByVal browser As WebBrowser, ByVal taskRootPath As String)
            m_Task = New Pelvera.SPListM.TaskBase(taskName, taskType)
            m_Task.TaskSettingsPath = taskRootPath
            m_Browser = browser
        End Sub

        Public Sub LoadHistory()
            m_Task.Read()
            If m_bCancel Then
                Return
            End If
            If File.Exists(m_Task.TaskSettingsFile) Then
                m_Browser.Navigate(Path.GetFullPath(m_Task.TaskSettingsFile))
            Else
                m_Browser.DocumentText = String.Empty
            End If
        End Sub

        ''' <summary>
        ''' The account the task is scheduled to run as; empty when it is not scheduled.
        ''' </summary>
        Public Function Username() As String
            Return If(m_Task.ScheduleSettings.UserName, String.Empty)
        End Function

        Public Sub SetCancel(ByVal cancel As Boolean)
            m_bCancel = cancel
        End Sub

    End Class

End Namespace
