Imports App.Modes
Imports Core

Namespace ActivityLogViewer

    Partial Public Class SplashForm

        Public Sub UpdateLabels()
            Dim editionTitle As String = String.Empty
            ProductNameLabel.Text = AppStrings.__n916d691d74f90fc86ff9e9d6 & AppStrings.__n4e0ca56b648f862165ed2878()
            VersionLabel.Text = TextResources.zn() & AppStrings.__n3a9d30d71267b2f6abe30b4b
            CopyRightLabel.Text = AppStrings.__n417da8170f19aae4f5e6ca2a & TextResources.zo() & AppStrings.__n2c5ca4a89f7fd91cc23630d2
            ' Three editions get the long title and one the short; any other leaves the label
            ' empty.
            If AppStrings.yfUE8Z = TextResources.zp() Or AppStrings.yfUE8Z = TextResources.zq() Or AppStrings.yfUE8Z = TextResources.zr() Then
                editionTitle = TextResources.zs() & AppStrings.o2EwR & TextResources.zt() & AppStrings.__nb9e50f382eafcd83567b7260 & TextResources.zu() & AppStrings.__n103fbad555d2adc3b43431d7
            ElseIf AppStrings.yfUE8Z = TextResources.zv() Then
                editionTitle = AppStrings.__n103fbad555d2adc3b43431d7 & TextResources.zt() & AppStrings.__nb9e50f382eafcd83567b7260 & TextResources.zw()
            End If
            LicenseInfoLabel.Text = editionTitle
        End Sub

        Public Sub SetActionText(ByVal action As String)
            ActionLabel.Text = action
            ' Refresh repaints at once, so the step shows even while startup work keeps the UI
            ' thread from pumping messages.
            ActionLabel.Refresh()
        End Sub
    End Class

End Namespace
