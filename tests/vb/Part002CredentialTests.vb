Imports System.IO
Imports App.Core
Imports Xunit

''' <summary>
''' Part 002's credential dialogs (App.Credentials), which build without hidden strings, against
''' the credential stand-in in a folder of the test's own. Their refusals and the profile list's
''' work keys are hidden, which is where the tests say they stop.
''' </summary>
Public Class Part002CredentialTests
    Implements IDisposable

    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "Part002-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly saved As String = Environment.GetEnvironmentVariable("XDG_DATA_HOME")

    Public Sub New()
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", folder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", saved)
        If Directory.Exists(folder) Then Directory.Delete(folder, True)
    End Sub

    ''' <summary>
    ''' OK with a named user (DOMAIN\user) and a password to keep stores the user's profile;
    ''' a name beginning with a backslash is refused with a hidden message.
    ''' </summary>
    <Fact>
    Public Sub UserContextDialogStoresTheNamedUsersProfile()
        Using dialog As New App.Credentials.UserContextDialog(True)
            dialog.Show()
            Application.DoEvents()
            dialog.UseUserContextRadio.Checked = True
            dialog.UserName = "\bob"
            Assert.Throws(Of NullReferenceException)(AddressOf CType(dialog.AcceptButton, Button).PerformClick)

            dialog.UserName = "CORP\bob"
            dialog.PasswordTextBox.Text = "secret"
            dialog.StoreCurrentUserCredential = True
            CType(dialog.AcceptButton, Button).PerformClick()
            Assert.Equal(DialogResult.OK, dialog.DialogResult)
        End Using
        Dim credential As Net.NetworkCredential = CType(ProfileManager.GetNetworkCredential("CORP\bob"), Net.NetworkCredential)
        Assert.Equal("bob", credential.UserName)
        Assert.Equal("CORP", credential.Domain)
        Assert.Equal("secret", credential.Password)
    End Sub

    ''' <summary>
    ''' The profile list and the metadata file viewer build, and stop when shown: the
    ''' key of the work their busy indicator runs is hidden.
    ''' </summary>
    <Fact>
    Public Sub ProfileListAndFileViewerStopAtTheirHiddenWorkKeys()
        For Each form As Form In New Form() {New App.Credentials.ProfileManagerForm(), New App.Credentials.MetadataViewerForm()}
            Using form
                Assert.Throws(Of NullReferenceException)(Sub()
                                                              form.Show()
                                                              Application.DoEvents()
                                                          End Sub)
            End Using
        Next
    End Sub
End Class
