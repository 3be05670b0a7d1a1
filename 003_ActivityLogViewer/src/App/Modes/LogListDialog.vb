Imports System.IO

Namespace App.Modes

    ''' <summary>
    ''' Lists the program's error logs (the current one and the archived ones) and shows the
    ''' selected one.
    ''' </summary>
    Public Class LogListDialog
        Inherits Form

        ''' <summary>
        ''' WithEvents lets the selection handler load the chosen file.
        ''' </summary>
        Private WithEvents m_LogList As New ListBox()
        Private ReadOnly m_LogText As New TextBox()

        Public Sub New()
            ' The menu text loses its "&" mnemonic marks and trailing dots for the title. A text
            ' such as "&View Logs..." would become "View Logs".
            Text = TextResources.VIEWLOGMENUITEMTEXT.Replace("&", String.Empty).TrimEnd("."c)
            ClientSize = New Size(640, 400)
            m_LogList.Dock = DockStyle.Left
            m_LogList.Width = 240
            m_LogText.Dock = DockStyle.Fill
            m_LogText.Multiline = True
            m_LogText.ReadOnly = True
            m_LogText.ScrollBars = ScrollBars.Both
            ' Docked controls lay out from the last added to the first. The list, added last,
            ' takes the left strip before the text box fills the rest.
            Controls.Add(m_LogText)
            Controls.Add(m_LogList)
            Dim logFolder As String = Core.ActivityLogStore.GetDataPath() & TextResources.ErrorLogFolder()
            If Directory.Exists(logFolder) Then
                ' AllDirectories also finds files in subfolders. Each item is a full path, shown
                ' as it is. A missing folder leaves the list empty.
                m_LogList.Items.AddRange(Directory.GetFiles(logFolder, TextResources.LOGFILEPATTERN, SearchOption.AllDirectories))
            End If
        End Sub

        Private Sub m_LogList_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles m_LogList.SelectedIndexChanged
            If m_LogList.SelectedItem IsNot Nothing Then
                ' The whole file is read again on each selection, straight from the full path in
                ' the item.
                m_LogText.Text = File.ReadAllText(CStr(m_LogList.SelectedItem))
            End If
        End Sub

    End Class

End Namespace
