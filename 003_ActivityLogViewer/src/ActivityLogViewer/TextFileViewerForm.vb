' Shows a plain-text help file inside this form. Call one of the two Apply methods before the form
' is activated, because each one sets the key that serves as the file name. On the first
' activation, that file is read from the application's startup folder into the text box. If
' anything fails, a warning is shown and the dialog result is set to OK.
Imports System.IO

Namespace ActivityLogViewer
Public Class TextFileViewerForm
    Private sHelpKey As String

    Friend Sub ApplyDefaultSource()
        Me.Text = "Help"
        ContentTextBox.BackColor = Color.White
        sHelpKey = "SharePointListManager"
    End Sub

    Friend Sub ApplyAlternateSource()
        Me.Text = App.Core.ProductInfo.ProductName & "ConfigWizard" & App.Core.ProductInfo.TitleSeparator & "Help"
        sHelpKey = "SharePointListMgr-ConfigWizard"
    End Sub

    Protected Overloads Overrides Sub OnActivated(ByVal e As System.EventArgs)
        ' A Static local is kept per form instance, so the file is loaded only once and not every
        ' time the form regains focus.
        Static bInit As Boolean = False

        Try

            Refresh()

            Select Case Me.Visible
                Case False
                    Me.Select()
            End Select

            If bInit = False Then
                bInit = True
                ViewHelp(sHelpKey)
            End If

        Catch ex As Exception
            MessageBox.Show("ErrHelpView" & sHelpKey & "ErrCSuspends" & ex.Message, _
                            App.Core.ProductInfo.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            DialogResult = Windows.Forms.DialogResult.OK
        Finally
            ' The base call is in Finally so the Activated event is raised even after an error.
            MyBase.OnActivated(e)
        End Try

    End Sub
    
    Private Sub ViewHelp(ByVal sKey As String)

        ' The key is used as the file name exactly as given, with no extension added.
        sKey = System.IO.Path.Combine(Application.StartupPath, sKey)
        If File.Exists(sKey) = True Then
            Dim oInfileHandle As FileStream = File.OpenRead(sKey)
            Dim oReader As New StreamReader(oInfileHandle)
            Dim strContents As String = oReader.ReadToEnd()
            ContentTextBox.Text = strContents
            ' Moves the caret to the start so the top of the file is in view.
            ContentTextBox.SelectionStart = 0
            oReader.Close()
            oInfileHandle.Close()
        Else
            MessageBox.Show("ErrFileNotExists" & sKey & ", ErrResourceHelp", App.Core.ProductInfo.ProductName, _
                             MessageBoxButtons.OK, MessageBoxIcon.Warning)
            DialogResult = Windows.Forms.DialogResult.OK
        End If


    End Sub

End Class
End Namespace
