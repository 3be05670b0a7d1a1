Imports System.IO

Namespace App.Modes

    ''' <summary>
    ''' Shows a task's summary (the task wizard's TaskReportBuilder, 002) in the main window's
    ''' details browser and tells the account the task reaches its site with.
    ''' </summary>
    Public Class HistoryViewerController

        Private ReadOnly m_Report As BdcSearch.TaskReportBuilder
        Private m_bCancel As Boolean = False

        Public Sub New(ByVal taskName As String, ByVal taskType As String, ByVal browser As WebBrowser, ByVal taskRootPath As String)
            m_Report = New BdcSearch.TaskReportBuilder(Path.Combine(Path.Combine(taskRootPath, taskName), TextResources.TASKSETTINGFILENAME), taskType, browser, String.Empty)
        End Sub

        ''' <summary>
        ''' Builds the summary unless cancelled. A summary that can't be built is logged, so that the
        ''' task's history still loads.
        ''' </summary>
        Public Sub LoadHistory()
            Try
                If Not m_bCancel Then
                    m_Report.GenerateReport()
                End If
            Catch ex As Exception
                Global.Logging.LogManager.GetInstance().WriteToLog(TextResources.FORMNAME, TextResources.ASYNCLOADPAGEHISTCONF, ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' The account of the task's destination site; empty when the task runs as the current user.
        ''' </summary>
        Public Function Username() As String
            Return If(m_Report.UserContextText, String.Empty)
        End Function

        Public Sub SetCancel(ByVal cancel As Boolean)
            m_bCancel = cancel
        End Sub

    End Class

End Namespace
