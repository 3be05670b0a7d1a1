' Fills the splash form's labels from ProductInfo and TextResources values, and lets callers show
' a progress message while startup work runs.
Imports App.Modes
Imports App.Core

Namespace ActivityLogViewer

    Partial Public Class SplashForm

        Public Sub UpdateLabels()
            Dim editionTitle As String = String.Empty
            ProductNameLabel.Text = ProductInfo.Description & ProductInfo.EditionSuffix
            VersionLabel.Text = TextResources.zn() & ProductInfo.Version
            CopyRightLabel.Text = ProductInfo.Copyright & TextResources.zo() & ProductInfo.ContactInfo
            ' Three edition values produce a build-number style license line and a fourth produces
            ' an application-id style line. Any other edition leaves editionTitle empty, which
            ' blanks the label.
            If ProductInfo.LicenseEdition = TextResources.zp() Or ProductInfo.LicenseEdition = TextResources.zq() Or ProductInfo.LicenseEdition = TextResources.zr() Then
                editionTitle = TextResources.zs() & ProductInfo.BuildNumber & TextResources.zt() & ProductInfo.ShortName & TextResources.zu() & ProductInfo.ApplicationId
            ElseIf ProductInfo.LicenseEdition = TextResources.zv() Then
                editionTitle = ProductInfo.ApplicationId & TextResources.zt() & ProductInfo.ShortName & TextResources.zw()
            End If
            LicenseInfoLabel.Text = editionTitle
        End Sub

        Public Sub SetActionText(ByVal action As String)
            ActionLabel.Text = action
            ' Refresh repaints the label immediately, so the message appears even while the caller
            ' keeps the UI thread busy.
            ActionLabel.Refresh()
        End Sub
    End Class

End Namespace
