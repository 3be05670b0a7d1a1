' Shows product, version, install-path and license details in a dialog, and lets the user open the
' license agreement, register or follow an upgrade link. Both constructors run RefreshLicenseInfo.
' It fills the labels and path boxes, then calls ShowLicenseDetails to rebuild the rich-text
' license summary. Registration calls back into ShowLicenseDetails only. The upgrade button later
' opens the link that ShowLicenseDetails stored in its Tag.
Imports System.IO
Imports App.Modes
Imports App.Core

Namespace ActivityLogViewer
Friend Class LicenseDialog


    Public Sub New()
        Me.InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        RefreshLicenseInfo()
    End Sub

    ''' <summary>
    ''' When ProductInfo.IsTrialMode is False, the close button's caption is replaced by
    ''' TextResources.afg and its font is made bold; otherwise this behaves like the parameterless
    ''' constructor.
    ''' </summary>
    Public Sub New(ByVal highlightClose As Boolean)
        Me.New()
        If ProductInfo.IsTrialMode = False Then
            Me.CloseButton.Text = TextResources.afg()
            Me.CloseButton.Font = New Font(Me.Font, FontStyle.Bold)
        End If
    End Sub
    Public Sub RefreshLicenseInfo()
        Me.Text = TextResources.sw() & ProductInfo.ProductName
        Me.ProductBannerLabel.Text = ProductInfo.Description & ProductInfo.EditionSuffix & TextResources.afe() & ProductInfo.Version

        Me.CopyrightLabel.Text = ProductInfo.Copyright & TextResources.aff()
        Me.ProgramFilesTextBox.Text = ActivityLogStore.GetApplicationPath()
        Me.ProgramDataTextBox.Text = ActivityLogStore.GetDataPath()
        ShowLicenseDetails()

    End Sub
    ''' <summary>
    ''' Clears the rich text box and appends segments in order. Each segment sets SelectionFont
    ''' and/or SelectionColor first, then assigns SelectedText, which inserts at the caret with
    ''' those attributes. Only three cases write text: an empty edition, trial mode, and editions
    ''' matching zp, zq, zr or zv. Any other edition leaves the box empty and the upgrade button
    ''' untouched.
    ''' </summary>
    Private Sub ShowLicenseDetails()

        Dim boldMadeFont As System.Drawing.Font
        Dim boldFont As System.Drawing.Font
        Dim versionInfo As String = ""

        ' boldFont is the agreement button's own font and is used as the regular weight.
        ' boldMadeFont is its bold variant.
        boldFont = AgreementButton.Font
        boldMadeFont = New System.Drawing.Font(boldFont, FontStyle.Bold)

        Me.LicenseInfoRichTextBox.Text = ""
        ' OrElse keeps Trim from being called when LicenseEdition is Nothing. A blank or
        ' whitespace-only edition is treated as having no license.
        If (ProductInfo.LicenseEdition Is Nothing) OrElse (ProductInfo.LicenseEdition.Trim() = "") Then
            Me.LicenseInfoRichTextBox.SelectionColor = System.Drawing.Color.FromKnownColor(KnownColor.ControlText)
            Me.LicenseInfoRichTextBox.SelectedText = TextResources.aen()
            Me.LicenseInfoRichTextBox.SelectedText = TextResources.aeo()

        ElseIf ProductInfo.IsTrialMode Then
            Me.LicenseInfoRichTextBox.Text = ""
            Dim stLicenseString As String = TextResources.aep() & ProductInfo.ShortName & TextResources.aeq()

            ' The first segment is red and bold, and the remaining text is plain control-coloured.
            ' The font must be reset to boldFont, or the bold setting would carry over to the next
            ' insertion.
            Me.LicenseInfoRichTextBox.SelectionFont = boldMadeFont
            Me.LicenseInfoRichTextBox.SelectionColor = System.Drawing.Color.Red
            Me.LicenseInfoRichTextBox.SelectedText = stLicenseString
            stLicenseString = TextResources.aer()
            stLicenseString = stLicenseString + TextResources.aes()
            Me.LicenseInfoRichTextBox.SelectionFont = boldFont
            Me.LicenseInfoRichTextBox.SelectionColor = System.Drawing.Color.FromKnownColor(KnownColor.ControlText)
            Me.LicenseInfoRichTextBox.SelectedText = stLicenseString
        Else
            Dim versionStr As String()
            ' zp, zq and zr share the version summary; only zr also prints the licensee name and
            ' company, highlighted in red.
            If (ProductInfo.LicenseEdition = TextResources.zp()) Or (ProductInfo.LicenseEdition = TextResources.zq()) Or (ProductInfo.LicenseEdition = TextResources.zr()) Then

                If ProductInfo.LicenseEdition = TextResources.zr() Then
                    Me.LicenseInfoRichTextBox.SelectionFont = boldMadeFont
                    Me.LicenseInfoRichTextBox.SelectionColor = System.Drawing.Color.FromKnownColor(KnownColor.ControlText)
                    Me.LicenseInfoRichTextBox.SelectedText = TextResources.aet()
                    Me.LicenseInfoRichTextBox.SelectionColor = System.Drawing.Color.Red
                    Me.LicenseInfoRichTextBox.SelectedText = ProductInfo.LicensedTo
                    Me.LicenseInfoRichTextBox.SelectionColor = System.Drawing.Color.FromKnownColor(KnownColor.ControlText)
                    Me.LicenseInfoRichTextBox.SelectedText = TextResources.aeu()
                    Me.LicenseInfoRichTextBox.SelectionColor = System.Drawing.Color.Red
                    Me.LicenseInfoRichTextBox.SelectedText = ProductInfo.LicensedCompany
                    Me.LicenseInfoRichTextBox.SelectionColor = System.Drawing.Color.FromKnownColor(KnownColor.ControlText)
                    Me.LicenseInfoRichTextBox.SelectedText = TextResources.aev()
                End If
                versionStr = New String() {TextResources.aew(), ProductInfo.ShortName, TextResources.aex(), ProductInfo.BuildNumber, TextResources.rb(), ProductInfo.ApplicationId}
                versionInfo = String.Concat(versionStr)
                ' For example, with edition zr the caption becomes TextResources.aey; with zp or
                ' zq it becomes TextResources.aez.
                Me.UpgradeButton.Text = IIf(ProductInfo.LicenseEdition = TextResources.zr(), TextResources.aey(), TextResources.aez())
                ' UpgradePage later opens the Tag value, so these branches supply its target.
                Me.UpgradeButton.Tag = TextResources.afa()


                Me.LicenseInfoRichTextBox.SelectionColor = System.Drawing.Color.FromKnownColor(KnownColor.ControlText)
                Me.LicenseInfoRichTextBox.SelectedText = versionInfo
            ElseIf ProductInfo.LicenseEdition = TextResources.zv() Then
                Me.LicenseInfoRichTextBox.SelectionFont = boldMadeFont
                Me.LicenseInfoRichTextBox.SelectionColor = System.Drawing.Color.FromKnownColor(KnownColor.ControlText)
                Me.LicenseInfoRichTextBox.SelectedText = TextResources.aet()
                Me.LicenseInfoRichTextBox.SelectionColor = System.Drawing.Color.Red
                Me.LicenseInfoRichTextBox.SelectedText = ProductInfo.LicensedTo
                Me.LicenseInfoRichTextBox.SelectionColor = System.Drawing.Color.FromKnownColor(KnownColor.ControlText)
                Me.LicenseInfoRichTextBox.SelectedText = TextResources.aeu()
                Me.LicenseInfoRichTextBox.SelectionColor = System.Drawing.Color.Red
                Me.LicenseInfoRichTextBox.SelectedText = ProductInfo.LicensedCompany
                Me.LicenseInfoRichTextBox.SelectionColor = System.Drawing.Color.FromKnownColor(KnownColor.ControlText)
                Me.LicenseInfoRichTextBox.SelectedText = TextResources.aev()
                ' Unlike the zp/zq/zr summary, this one omits the build number and adds the
                ' remaining days and licensed company.
                versionStr = New String() {TextResources.aew(), ProductInfo.ShortName, TextResources.rb(), ProductInfo.ApplicationId, TextResources.afb(), ProductInfo.RemainingDays, TextResources.afc(), ProductInfo.LicensedCompany, TextResources.afd()}
                versionInfo = String.Concat(versionStr)
                Me.LicenseInfoRichTextBox.SelectedText = versionInfo
                Me.UpgradeButton.Text = TextResources.aey()
                Me.UpgradeButton.Tag = TextResources.afa()

            End If
        End If



        ' The agreement button is enabled only when the file named by TextResources.abg exists in
        ' the application's startup folder.
        Me.AgreementButton.Enabled = File.Exists(System.IO.Path.Combine(System.Windows.Forms.Application.StartupPath(), TextResources.abg()))

    End Sub

    Private Sub ShowLicenseAgreement(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AgreementButton.Click
        Dim frmLicense As TextFileViewerForm
        frmLicense = New TextFileViewerForm()
        ' The viewer is shown modally with this dialog as owner, so control returns here after it
        ' closes.
        frmLicense.ApplyDefaultSource()
        frmLicense.ShowDialog(Me)
    End Sub

    Private Sub ShowRegistration(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegisterButton.Click
        ' The details are rebuilt only when RunEvaluation returns True. The title, banner and
        ' paths are not refreshed.
        If Evaluation.EvaluationRunner.RunEvaluation(True, True) Then
            ShowLicenseDetails()
        End If

    End Sub

    Private Sub UpgradePage(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpgradeButton.Click
        ' Starts whatever UpgradeButton.Tag holds, normally the value ShowLicenseDetails assigned,
        ' letting the shell open it.
        Process.Start(UpgradeButton.Tag)
    End Sub
End Class
End Namespace
