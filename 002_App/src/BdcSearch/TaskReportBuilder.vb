' Builds an HTML summary of a saved task's settings and shows it in a Windows Forms WebBrowser.
' GenerateReport runs a fixed sequence. GenerateStringBuilder creates the shared StringBuilder,
' CreateSummaryTemplate writes the page opening, and DisplayTaskSettings loads the settings with
' TaskSettings.ReadTaskSettings and appends one section per setting group, chosen by task type.
' BindToWebBrowser then closes the page, assigns it to the browser and discards the builder.
' Section writers put their rows between OpenSectionRow/OpenSectionTable and
' CloseSectionTable/CloseSectionRow, take nearly all visible text and markup from StringTable, and
' log and swallow exceptions instead of rethrowing them.
Imports System.Text
Imports Pelvera.SPListM.Updating.Model
Imports Pelvera.SPListM
Imports App.Localization

Namespace BdcSearch
''' <summary>
''' An instance can report more than once. Each GenerateReport call creates a new builder, and
''' BindToWebBrowser releases it, so the builder field holds a value only while a call is running.
''' </summary>
Public Class TaskReportBuilder

#Region "Private Declarations"
    ''' <summary>
    ''' Passed unchanged to TaskSettings.ReadTaskSettings together with the task type and update ID.
    ''' </summary>
    Private p_TasksFile As String
    ''' <summary>
    ''' Also compared with two StringTable texts in DisplayTaskSettings to pick which list of
    ''' sections is written. Any other value gives a page with only the template, the wrapper lines
    ''' and no sections.
    ''' </summary>
    Private p_TaskType As String
    ''' <summary>
    ''' Receives the finished page through DocumentText; this class never creates or disposes it.
    ''' </summary>
    Private p_WebBrowser As System.Windows.Forms.WebBrowser
    Private p_UpdateID As String
    ''' <summary>
    ''' Backs the Completed property only; nothing else in this class reads or writes it.
    ''' </summary>
    Private IsLicensed As Boolean
    ''' <summary>
    ''' Filled by DisplayTaskSettings from GetUserContextText and exposed through UserContextText,
    ''' so it only has meaning after GenerateReport has run.
    ''' </summary>
    Private p_SearchString As String
    ''' <summary>
    ''' Shared by every private writer. It holds Nothing before the first GenerateReport and after
    ''' BindToWebBrowser, so the writers depend on being reached through GenerateReport.
    ''' </summary>
    Private b_StringBuilder As StringBuilder
#End Region

#Region "Constructors"
    ''' <summary>
    ''' Only stores the arguments; nothing is read or rendered until GenerateReport is called.
    ''' </summary>
    Public Sub New(ByVal _TasksFile As String, ByVal _TaskType As String, ByVal _WebBrowser As System.Windows.Forms.WebBrowser, ByVal _UpdateID As String)
        p_TasksFile = _TasksFile
        p_TaskType = _TaskType
        p_WebBrowser = _WebBrowser
        p_UpdateID = _UpdateID
    End Sub
#End Region

#Region "Public Methods"
    ''' <summary>
    ''' The order matters: the template opens the page, the settings sections go inside it, and
    ''' BindToWebBrowser closes it and clears the builder. If the builder cannot be created, nothing
    ''' is written and the browser keeps its previous document.
    ''' </summary>
    Public Sub GenerateReport()
        If GenerateStringBuilder() = True Then
            CreateSummaryTemplate()
            DisplayTaskSettings()
            BindToWebBrowser()
        End If
    End Sub
#End Region

#Region "Public Properties"
    ''' <summary>
    ''' A plain stored flag that report generation neither sets nor reads, so its value is whatever
    ''' a caller last assigned, False by default.
    ''' </summary>
    Public Property Completed() As Boolean
        Get
            Return IsLicensed
        End Get
        Set(ByVal Value As Boolean)
            IsLicensed = Value
        End Set
    End Property
    ''' <summary>
    ''' Returns the text built by GetUserContextText during the last DisplayTaskSettings call. It is
    ''' empty if the settings could not be read or the site does not use a specified user. A value
    ''' assigned here is overwritten by the next GenerateReport.
    ''' </summary>
    Public Property UserContextText() As String
        Get
            Return p_SearchString
        End Get
        Set(ByVal Value As String)
            p_SearchString = Value
        End Set
    End Property
#End Region

#Region "Private Methods"

    ' Function to define a new stringbuilder object.
    Private Function GenerateStringBuilder() As Boolean
        ' Becomes True only when the builder is constructed. A failure is logged instead of
        ' propagated, and GenerateReport then skips every later step.
        Dim IsSucceeded As Boolean = False
        Try
            'Generates a new stringbuilder object.
            b_StringBuilder = New StringBuilder

            'Sets boolean variable to true.
            IsSucceeded = True
        Catch e As Exception
            ' Log errors, if any.
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt40562Len16(), StringTable.TextAt40400Len26(), e.Message)
        End Try
        Return IsSucceeded
    End Function

    'Defines the basic structure of HTML that needs to be displayed.
    Private Sub CreateSummaryTemplate()
        ' Writes the page opening as fixed lines from StringTable. The sections appended later sit
        ' inside this markup, and BindToWebBrowser appends the final closing text.
        b_StringBuilder.AppendLine(StringTable.TextAt40060Len12())
        b_StringBuilder.AppendLine(StringTable.TextAt39860Len12())
        b_StringBuilder.AppendLine(StringTable.TextAt39680Len14())
        b_StringBuilder.AppendLine(StringTable.TextAt39448Len82())
        b_StringBuilder.AppendLine(StringTable.TextAt38342Len104())
        b_StringBuilder.AppendLine(StringTable.TextAt36900Len54())
        b_StringBuilder.AppendLine(StringTable.TextAt60430Len82())
        b_StringBuilder.AppendLine(StringTable.TextAt34724Len218())
        b_StringBuilder.AppendLine(StringTable.TextAt55788Len62())
        b_StringBuilder.AppendLine(StringTable.TextAt30210Len36())
        b_StringBuilder.AppendLine(StringTable.TextAt29808Len38())
        b_StringBuilder.AppendLine(StringTable.TextAt29266Len40())
        b_StringBuilder.AppendLine(StringTable.TextAt28292Len16())
        b_StringBuilder.AppendLine(StringTable.TextAt52330Len14())
    End Sub

    ''' <summary>
    ''' Loads the settings and writes the section list for the task type between an opening line and
    ''' a closing line. Exceptions not handled by a section writer reach the outer Catch, which logs
    ''' them and skips the remaining sections.
    ''' </summary>
    Private Sub DisplayTaskSettings()

        'Pass TaskFileName to load task settings in Task Object.
        Dim _TaskSettingsObj As TaskSettings = Nothing

        Try
            b_StringBuilder.AppendLine(StringTable.TextAt27794Len12())

            ' The inner Try isolates loading. A failure is logged and shown in the page as an
            ' encoded error message, and _TaskSettingsObj stays Nothing, so no sections are
            ' written.
            Try

                'Get task settings using taskname.
                p_SearchString = String.Empty
                ' p_SearchString was cleared just before this, so a read failure leaves
                ' UserContextText empty instead of holding text from an earlier report.
                _TaskSettingsObj = TaskSettings.ReadTaskSettings(p_TasksFile, p_TaskType, p_UpdateID)
                p_SearchString = GetUserContextText(_TaskSettingsObj)

            Catch e As Exception
                ' Log errors, if any.
                Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt40562Len16(), StringTable.TextAt27642Len12(), e.Message)
                ' The exception message is HTML-encoded, so a character such as < in it appears as
                ' text (&lt;) instead of being parsed as markup.
                b_StringBuilder.AppendLine(StringTable.TextAt27360Len60() & HtmlText(e.Message) & StringTable.TextAt18656Len26())
            End Try

            'Checks for the task type and displays particular task setting fields.
            If _TaskSettingsObj IsNot Nothing Then
                ' The first task type gets nine sections and the second gets eight.
                ' DisplayUpdateRules is the only writer that appears in both lists.
                If p_TaskType = StringTable.TextAt73282Len8() Then
                    DisplayMetadataFile(_TaskSettingsObj)
                    DisplayMetadataOptions(_TaskSettingsObj)
                    DisplaySystemDates(_TaskSettingsObj)
                    DisplaySystemUsers(_TaskSettingsObj)
                    DisplayContentTypes(_TaskSettingsObj)
                    DisplayContentApproval(_TaskSettingsObj)
                    DisplayUpdateRules(_TaskSettingsObj)
                    DisplayFolderOptions(_TaskSettingsObj)
                    DisplayFileOptions(_TaskSettingsObj)
                ElseIf p_TaskType = StringTable.TextAt41224Len8() Then
                    DisplayDestinationSite(_TaskSettingsObj)
                    DisplayMetadataColumns(_TaskSettingsObj)
                    DisplayFolderScope(_TaskSettingsObj)
                    DisplayUpdateRules(_TaskSettingsObj)
                    DisplayDeleteRules(_TaskSettingsObj)
                    DisplayVersionOptions(_TaskSettingsObj)
                    DisplayFolderSelection(_TaskSettingsObj)
                    DisplayFileSelection(_TaskSettingsObj)
                End If
            End If
            ' Closing counterpart of the line appended at the start of the outer Try.
            b_StringBuilder.AppendLine(StringTable.TextAt26294Len14())

        Catch e As Exception
            ' Log errors, if any.
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.ReadText25928Of34(), StringTable.TextAt27642Len12(), e.Message)
        Finally
            ' Only drops the local reference to the loaded settings.
            _TaskSettingsObj = Nothing
        End Try
    End Sub

    'Closes the HTML and binds it to the web browser.
    Private Sub BindToWebBrowser()
        ' Appends the final closing text before the whole buffer is handed to the browser in a
        ' single assignment.
        b_StringBuilder.AppendLine(StringTable.TextAt74508Len14())
        ' Assigning DocumentText makes the WebBrowser load the string as a new document, replacing
        ' whatever it showed before.
        p_WebBrowser.DocumentText = b_StringBuilder.ToString()
        ' The builder is emptied and released after rendering, so a later GenerateReport must
        ' create a new one through GenerateStringBuilder.
        b_StringBuilder.Remove(0, b_StringBuilder.Length)
        b_StringBuilder = Nothing
    End Sub

    ''' <summary>
    ''' Opens the outer row that a section sits in; callers pair it with CloseSectionRow.
    ''' </summary>
    Private Sub OpenSectionRow()
        b_StringBuilder.AppendLine(StringTable.TextAt22924Len6())
    End Sub

    ''' <summary>
    ''' Callers append this after CloseSectionTable, reversing the opening order so the table nests
    ''' inside the row.
    ''' </summary>
    Private Sub CloseSectionRow()
        b_StringBuilder.AppendLine(StringTable.TextAt10278Len8())
    End Sub

    ''' <summary>
    ''' Writes a three-line title block. _Title is inserted as given, and callers pass StringTable
    ''' text rather than user data.
    ''' </summary>
    Private Sub AppendSectionTitle(ByVal _Title As String)
        b_StringBuilder.AppendLine(StringTable.TextAt49582Len134())
        b_StringBuilder.AppendLine(StringTable.TextAt22804Len132() + _Title + StringTable.TextAt20498Len36())
        b_StringBuilder.AppendLine(StringTable.TextAt14856Len16())
    End Sub

    ''' <summary>
    ''' Opens the table that AppendSettingRow rows go into; CloseSectionTable closes it before
    ''' CloseSectionRow.
    ''' </summary>
    Private Sub OpenSectionTable()
        b_StringBuilder.AppendLine(StringTable.TextAt19400Len180())
    End Sub

    ''' <summary>
    ''' Writes one label/value row followed by a blank line. Both arguments are inserted without
    ''' encoding. Callers pass HtmlText output for user data, and pass raw text where markup must
    ''' survive, such as the built rule and column lists. An empty value gives a row with only a
    ''' label, which is used to separate groups.
    ''' </summary>
    Private Sub AppendSettingRow(ByVal _Label As String, ByVal _Value As String)
        b_StringBuilder.AppendLine(StringTable.TextAt41092Len12())
        b_StringBuilder.AppendLine(StringTable.TextAt16610Len60() + _Label + StringTable.TextAt11318Len18())
        b_StringBuilder.AppendLine(StringTable.TextAt15408Len12() + _Value + StringTable.TextAt11326Len10())
        b_StringBuilder.AppendLine(StringTable.TextAt15054Len14())
        b_StringBuilder.AppendLine("")
    End Sub

    Private Sub CloseSectionTable()
        b_StringBuilder.AppendLine(StringTable.TextAt14854Len18())
    End Sub

    ' Encodes plain text for insertion into the HTML summary.
    Private Shared Function HtmlText(ByVal _Text As String) As String
        ' Wraps WebUtility.HtmlEncode. For example, a<b&c becomes a&lt;b&amp;c, so stored names,
        ' paths and comments show as text.
        Return System.Net.WebUtility.HtmlEncode(_Text)
    End Function

    ''' <summary>
    ''' The target library URL takes precedence. The site URL is shown, under a different label,
    ''' only when no library URL is set.
    ''' </summary>
    Private Sub DisplayDestinationSite(ByVal _TaskSettingsObj As TaskSettings)
        OpenSectionRow()
        AppendSectionTitle(StringTable.TextAt14640Len26())
        OpenSectionTable()
        Try
            If String.IsNullOrEmpty(_TaskSettingsObj.DestinationSite.TargetLibraryUrl) Then
                AppendSettingRow(StringTable.TextAt14074Len16(), HtmlText(_TaskSettingsObj.DestinationSite.URL))
            Else
                AppendSettingRow(StringTable.TextAt13742Len16(), HtmlText(_TaskSettingsObj.DestinationSite.TargetLibraryUrl))
            End If
            ' Only the Current credential type shows fixed text; every other type shows the stored
            ' user name, encoded.
            If _TaskSettingsObj.DestinationSite.UserContextType = SiteCredentialType.Current Then
                AppendSettingRow(StringTable.TextAt38642Len22(), StringTable.ReadText55622Of70())
            Else
                AppendSettingRow(StringTable.TextAt38642Len22(), HtmlText(_TaskSettingsObj.DestinationSite.UserContextName))
            End If
        Catch e As Exception
            ' Log errors, if any.
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.ReadText25928Of34(), StringTable.TextAt13184Len34(), e.Message)
        End Try
        ' The closes sit after the Try, so the section is closed even when a row above failed and
        ' was logged.
        CloseSectionTable()
        CloseSectionRow()
    End Sub

    ''' <summary>
    ''' The whole section is skipped when MetadataFile is empty. In Visual Basic, the &lt;&gt;
    ''' comparison treats Nothing like an empty string, so a Nothing path also skips it.
    ''' </summary>
    Private Sub DisplayMetadataFile(ByVal _TaskSettingsObj As TaskSettings)
        Dim _MetadataFile As String = _TaskSettingsObj.Lookup.MetadataFile
        If _MetadataFile <> String.Empty Then
            OpenSectionRow()
            AppendSectionTitle(StringTable.ReadText12574Of36())
            OpenSectionTable()
            Try
                ' The encoded file path is wrapped between two table texts to form the row value.
                AppendSettingRow(StringTable.TextAt12080Len20(), StringTable.TextAt11650Len76() & HtmlText(_MetadataFile) & StringTable.TextAt10270Len16())
                ' Either of two suffixes, compared case-insensitively, adds the sheet row. The
                ' first EndsWith passes Nothing as culture, which uses the current culture; the
                ' second uses the invariant culture.
                If _MetadataFile.EndsWith(StringTable.TextAt9986Len8(), True, Nothing) OrElse _MetadataFile.EndsWith(StringTable.TextAt9986Len10(), True, System.Globalization.CultureInfo.InvariantCulture) Then
                    AppendSettingRow(StringTable.TextAt9800Len20(), HtmlText(_TaskSettingsObj.Lookup.MetadataSheet))
                End If
                ' The reference column row depends only on ReferenceOption and is independent of
                ' the action row below.
                If _TaskSettingsObj.Metadata.ReferenceOption Then
                    AppendSettingRow(StringTable.TextAt20322Len32(), HtmlText(_TaskSettingsObj.Metadata.ReferenceColumn))
                End If
                ' A per-row action column takes precedence over the fixed ItemAction. With it off,
                ' each listed ItemAction value maps to its own fixed text, and a value not listed
                ' writes no action row.
                If _TaskSettingsObj.Metadata.MixedActionOption Then
                    AppendSettingRow(StringTable.TextAt9294Len26(), HtmlText(_TaskSettingsObj.Metadata.ActionColumn))
                ElseIf _TaskSettingsObj.Metadata.ItemAction = ItemActionOptions.Update Then
                    AppendSettingRow(StringTable.TextAt9012Len22(), StringTable.ReadText84Of12())
                ElseIf _TaskSettingsObj.Metadata.ItemAction = ItemActionOptions.Delete Then
                    AppendSettingRow(StringTable.TextAt9012Len22(), StringTable.ReadText2176Of12())
                ElseIf _TaskSettingsObj.Metadata.ItemAction = ItemActionOptions.UpdateOrCreate Then
                    AppendSettingRow(StringTable.TextAt9012Len22(), StringTable.TextAt8212Len32())
                ElseIf _TaskSettingsObj.Metadata.ItemAction = ItemActionOptions.CreateNew Then
                    AppendSettingRow(StringTable.TextAt9012Len22(), StringTable.TextAt6070Len6())
                ElseIf _TaskSettingsObj.Metadata.ItemAction = ItemActionOptions.UpdateAll Then
                    AppendSettingRow(StringTable.TextAt9012Len22(), StringTable.TextAt7792Len20())
                End If
            Catch e As Exception
                ' Log errors, if any.
                Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.ReadText25928Of34(), StringTable.TextAt7438Len40(), e.Message)
            End Try
            CloseSectionTable()
            CloseSectionRow()
        End If
    End Sub

    Private Sub DisplayMetadataOptions(ByVal _TaskSettingsObj As TaskSettings)
        OpenSectionRow()
        AppendSectionTitle(StringTable.ReadText6160Of34())
        OpenSectionTable()
        ' Built only for the import-selected and ignore-selected options.
        Dim _ColumnList As StringBuilder
        Try
            ' Maps the lookup option to fixed text; an option matching no Case writes no option
            ' row.
            Select Case _TaskSettingsObj.Lookup.MetadataOption
                Case MetadataOptions.ImportAll
                    AppendSettingRow(StringTable.TextAt834Len12(), StringTable.ReadText5188Of60())
                Case MetadataOptions.ImportAll
                    AppendSettingRow(StringTable.TextAt834Len12(), StringTable.TextAt3976Len54())
                Case MetadataOptions.ImportSelected
                    AppendSettingRow(StringTable.TextAt834Len12(), StringTable.TextAt3218Len74())
                Case MetadataOptions.IgnoreSelected
                    AppendSettingRow(StringTable.TextAt834Len12(), StringTable.TextAt1472Len64())
            End Select
            If _TaskSettingsObj.Lookup.MetadataOption = MetadataOptions.ImportSelected Or _TaskSettingsObj.Lookup.MetadataOption = MetadataOptions.IgnoreSelected Then
                _ColumnList = New StringBuilder
                ' Each column name is encoded and formatted into the list. The list itself is
                ' passed to AppendSettingRow unencoded, so the format's text is kept.
                For Each _ColumnName As String In _TaskSettingsObj.Lookup.Columns
                    _ColumnList.AppendFormat(StringTable.TextAt628Len10(), HtmlText(_ColumnName))
                Next
                ' Drops the first two characters of the joined list. With no columns the builder
                ' is empty, so Remove throws ArgumentOutOfRangeException. The Catch logs it, and
                ' the section closes without the column-list and attachment rows.
                _ColumnList.Remove(0, 2)
                AppendSettingRow(StringTable.TextAt514Len32(), _ColumnList.ToString())
            End If
            ' The attachment row is independent of the lookup option.
            If _TaskSettingsObj.Metadata.AttachmentOption Then
                AppendSettingRow(StringTable.TextAt20Len34(), HtmlText(_TaskSettingsObj.Metadata.AttachmentColumn))
            End If
        Catch e As Exception
            ' Log errors, if any.
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.ReadText25928Of34(), StringTable.TextAt74640Len40(), e.Message)
        End Try
        ' These closes sit after the Try, so they run even when a row above failed and was logged.
        CloseSectionTable()
        CloseSectionRow()
    End Sub

    Private Sub DisplayContentTypes(ByVal _TaskSettingsObj As TaskSettings)
        ' Set only after the three opening calls succeed. Finally therefore closes the section
        ' only when it was actually opened.
        Dim IsSectionOpened As Boolean = False
        Try
            OpenSectionRow()
            AppendSectionTitle(StringTable.ReadText19214Of24())
            OpenSectionTable()
            IsSectionOpened = True
            ' Specified and FromMetadata add a second row naming the content type or column;
            ' UseDefault shows only the option row. An option with no matching Case writes
            ' nothing.
            Select Case _TaskSettingsObj.Metadata.FolderContentTypeOption
                Case ContentTypeOptions.UseDefault
                    AppendSettingRow(StringTable.TextAt73290Len52(), StringTable.TextAt23416Len22())
                Case ContentTypeOptions.Specified
                    AppendSettingRow(StringTable.TextAt73290Len52(), StringTable.TextAt26086Len24())
                    AppendSettingRow(StringTable.TextAt72514Len48(), HtmlText(_TaskSettingsObj.Metadata.FolderContentType))
                Case ContentTypeOptions.FromMetadata
                    AppendSettingRow(StringTable.TextAt73290Len52(), StringTable.TextAt71978Len38())
                    AppendSettingRow(StringTable.TextAt71452Len90(), HtmlText(_TaskSettingsObj.Metadata.FolderContentType))
            End Select
            ' A label row with an empty value separates the folder settings above from the file
            ' settings below.
            AppendSettingRow(StringTable.TextAt702Len8(), "")
            Select Case _TaskSettingsObj.Metadata.FileContentTypeOption
                Case ContentTypeOptions.UseDefault
                    AppendSettingRow(StringTable.TextAt69740Len48(), StringTable.TextAt23416Len22())
                Case ContentTypeOptions.Specified
                    AppendSettingRow(StringTable.TextAt69740Len48(), StringTable.TextAt26086Len24())
                    AppendSettingRow(StringTable.TextAt19204Len44(), HtmlText(_TaskSettingsObj.Metadata.FileContentType))
                Case ContentTypeOptions.FromMetadata
                    AppendSettingRow(StringTable.TextAt69740Len48(), StringTable.TextAt71978Len38())
                    AppendSettingRow(StringTable.TextAt68238Len86(), HtmlText(_TaskSettingsObj.Metadata.FileContentType))
            End Select
        Catch e As Exception
            ' Log errors, if any.
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.ReadText25928Of34(), StringTable.TextAt66230Len46(), e.Message)
        Finally
            If IsSectionOpened Then
                CloseSectionTable()
                CloseSectionRow()
            End If
        End Try
    End Sub

    Private Sub DisplayContentApproval(ByVal _TaskSettingsObj As TaskSettings)
        Dim IsSectionOpened As Boolean = False
        Try
            OpenSectionRow()
            AppendSectionTitle(StringTable.ReadText65486Of46())
            OpenSectionTable()
            IsSectionOpened = True
            ' None and MetadataFileColumn have fixed texts. Any other status shows its enum member
            ' name, with one fixed substring replaced, as the value.
            Select Case _TaskSettingsObj.Metadata.FolderContentApprovalStatus
                Case ContentApprovalStatusOptions.None
                    AppendSettingRow(StringTable.TextAt64848Len60(), StringTable.TextAt39046Len74())
                Case ContentApprovalStatusOptions.MetadataFileColumn
                    AppendSettingRow(StringTable.TextAt64848Len60(), StringTable.TextAt3882Len44())
                    AppendSettingRow(StringTable.TextAt37258Len96(), HtmlText(_TaskSettingsObj.Metadata.FolderContentApprovalStatusColumnName))
                Case Else
                    AppendSettingRow(StringTable.TextAt64848Len60(), _TaskSettingsObj.Metadata.FolderContentApprovalStatus.ToString().Replace(StringTable.TextAt61246Len12(), StringTable.ReadText40330Of16()))
            End Select
            ' SetSpecifiedComments and the Case Else branch both show the stored comment, under
            ' different labels; None shows fixed text.
            Select Case _TaskSettingsObj.Metadata.FolderApproverCommentsOption
                Case ApproverCommentOptions.None
                    AppendSettingRow(StringTable.TextAt61090Len64(), StringTable.TextAt9820Len96())
                Case ApproverCommentOptions.SetSpecifiedComments
                    AppendSettingRow(StringTable.TextAt7896Len100(), HtmlText(_TaskSettingsObj.Metadata.FolderContentApprovalStatusComment))
                Case Else
                    AppendSettingRow(StringTable.TextAt5722Len48(), HtmlText(_TaskSettingsObj.Metadata.FolderContentApprovalStatusComment))
            End Select
            AppendSettingRow(StringTable.TextAt702Len8(), "")
            ' Uses the same mapping as the folder block above, applied to the file status, column
            ' and comment fields.
            Select Case _TaskSettingsObj.Metadata.FileContentApprovalStatus
                Case ContentApprovalStatusOptions.None
                    AppendSettingRow(StringTable.TextAt4708Len56(), StringTable.TextAt39046Len74())
                Case ContentApprovalStatusOptions.MetadataFileColumn
                    AppendSettingRow(StringTable.TextAt4708Len56(), StringTable.TextAt3882Len44())
                    AppendSettingRow(StringTable.TextAt55530Len92(), HtmlText(_TaskSettingsObj.Metadata.FileContentApprovalStatusColumnName))
                Case Else
                    AppendSettingRow(StringTable.TextAt4708Len56(), _TaskSettingsObj.Metadata.FileContentApprovalStatus.ToString().Replace(StringTable.TextAt61246Len12(), StringTable.ReadText40330Of16()))
            End Select
            Select Case _TaskSettingsObj.Metadata.FileApproverCommentsOption
                Case ApproverCommentOptions.None
                    AppendSettingRow(StringTable.TextAt54006Len60(), StringTable.TextAt9820Len96())
                Case ApproverCommentOptions.SetSpecifiedComments
                    AppendSettingRow(StringTable.TextAt52908Len96(), HtmlText(_TaskSettingsObj.Metadata.FileContentApprovalStatusComment))
                Case Else
                    AppendSettingRow(StringTable.TextAt51446Len44(), HtmlText(_TaskSettingsObj.Metadata.FileContentApprovalStatusComment))
            End Select
        Catch e As Exception
            ' Log errors, if any.
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.ReadText25928Of34(), StringTable.TextAt50738Len66(), e.Message)
        Finally
            If IsSectionOpened Then
                CloseSectionTable()
                CloseSectionRow()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' The flags are checked in a fixed order, so when several are set the first one wins:
    ''' structure-only, then top-level-only, then with-structure. When none is set, the fallback
    ''' text is shown.
    ''' </summary>
    Private Sub DisplayFolderOptions(ByVal _TaskSettingsObj As TaskSettings)
        Try
            OpenSectionRow()
            AppendSectionTitle(StringTable.ReadText49942Of28())
            OpenSectionTable()
            If _TaskSettingsObj.FolderOptions.UpdateFolderStructureOnly Then
                AppendSettingRow(StringTable.TextAt49490Len32(), StringTable.ReadText49052Of160())
            ElseIf _TaskSettingsObj.FolderOptions.UpdateTopLevelOnly Then
                AppendSettingRow(StringTable.TextAt49490Len32(), StringTable.ReadText46884Of150())
            ElseIf _TaskSettingsObj.FolderOptions.UpdateWithFolderStructure Then
                AppendSettingRow(StringTable.TextAt49490Len32(), StringTable.ReadText44728Of94())
            Else
                AppendSettingRow(StringTable.TextAt49490Len32(), StringTable.ReadText42666Of186())
            End If
        Catch e As Exception
            ' Log errors, if any.
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.ReadText25928Of34(), StringTable.TextAt40110Len36(), e.Message)
        Finally
            ' Finally closes the section on every path, including a failure after the opening
            ' calls.
            CloseSectionTable()
            CloseSectionRow()
        End Try
    End Sub

    ''' <summary>
    ''' Writes two independent rows, each choosing between two fixed texts based on one flag.
    ''' </summary>
    Private Sub DisplayFolderScope(ByVal _TaskSettingsObj As TaskSettings)
        Try
            OpenSectionRow()
            AppendSectionTitle(StringTable.TextAt39620Len46())
            OpenSectionTable()
            If _TaskSettingsObj.FolderOptions.UpdateTopLevelOnly Then
                AppendSettingRow(StringTable.TextAt39120Len22(), StringTable.TextAt36106Len150())
            Else
                AppendSettingRow(StringTable.TextAt39120Len22(), StringTable.TextAt32516Len122())
            End If
            If _TaskSettingsObj.FolderOptions.UpdateRootFolderOnly Then
                AppendSettingRow(StringTable.TextAt60764Len26(), StringTable.TextAt19006Len132())
            Else
                AppendSettingRow(StringTable.TextAt60764Len26(), StringTable.TextAt22382Len130())
            End If
        Catch e As Exception
            ' Log errors, if any.
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.ReadText25928Of34(), StringTable.TextAt38292Len50(), e.Message)
        Finally
            CloseSectionTable()
            CloseSectionRow()
        End Try
    End Sub

    ''' <summary>
    ''' Writes the section only when UpdateRuleSettings exists; the rules themselves come from the
    ''' separate metadataRules list.
    ''' </summary>
    Private Sub DisplayUpdateRules(ByVal _TaskSettingsObj As TaskSettings)
        Dim _RuleSettings As MetadataRuleSettings
        Dim _Rules As List(Of UpdateRules)
        Dim _RuleList As StringBuilder
        Try
            If _TaskSettingsObj.UpdateRuleSettings IsNot Nothing Then
                _RuleSettings = _TaskSettingsObj.UpdateRuleSettings
                _Rules = _TaskSettingsObj.metadataRules
                OpenSectionRow()
                AppendSectionTitle(StringTable.ReadText37766Of36())
                OpenSectionTable()
                ' With the import condition on, three rows follow: the mode, the rule list, and
                ' what happens when the rules are satisfied. With it off, only the mode row is
                ' written.
                If _RuleSettings.ApplyImportCondition Then
                    AppendSettingRow(StringTable.TextAt834Len12(), StringTable.ReadText37018Of60())
                    _RuleList = New StringBuilder
                    ' Each rule's DisplayRule is encoded and formatted into the list, and the list
                    ' is passed unencoded so the format's text is kept. If metadataRules is
                    ' Nothing, For Each throws and the Catch logs it.
                    For Each _Rule As UpdateRules In _Rules
                        _RuleList.AppendFormat(StringTable.TextAt11938Len8(), HtmlText(_Rule.DisplayRule))
                    Next
                    AppendSettingRow(StringTable.TextAt98Len20(), _RuleList.ToString())
                    If _RuleSettings.ImportIfRuleSatisfied Then
                        AppendSettingRow(StringTable.TextAt35974Len32(), StringTable.TextAt35426Len100())
                    Else
                        AppendSettingRow(StringTable.TextAt35974Len32(), StringTable.TextAt33842Len108())
                    End If
                Else
                    AppendSettingRow(StringTable.TextAt834Len12(), StringTable.TextAt31864Len46())
                End If
            End If
        Catch e As Exception
            ' Log errors, if any.
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt31048Len46(), StringTable.TextAt30246Len42(), e.Message)
        Finally
            CloseSectionTable()
            CloseSectionRow()
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors DisplayUpdateRules over DeleteRuleSettings and deleteRules. It reuses the mode label
    ''' and texts but has its own title and its own texts for the satisfied/not-satisfied row.
    ''' </summary>
    Private Sub DisplayDeleteRules(ByVal _TaskSettingsObj As TaskSettings)
        Dim _Rules As List(Of DeleteRules)
        Dim _RuleSettings As DeleteRuleSettings
        Dim _RuleList As StringBuilder
        Try
            If _TaskSettingsObj.DeleteRuleSettings IsNot Nothing Then
                _RuleSettings = _TaskSettingsObj.DeleteRuleSettings
                _Rules = _TaskSettingsObj.deleteRules
                OpenSectionRow()
                AppendSectionTitle(StringTable.TextAt73600Len36())
                OpenSectionTable()
                If _RuleSettings.ApplyImportCondition Then
                    AppendSettingRow(StringTable.TextAt834Len12(), StringTable.ReadText37018Of60())
                    _RuleList = New StringBuilder
                    For Each _Rule As DeleteRules In _Rules
                        _RuleList.AppendFormat(StringTable.TextAt11938Len8(), HtmlText(_Rule.DisplayRule))
                    Next
                    AppendSettingRow(StringTable.TextAt98Len20(), _RuleList.ToString())
                    If _RuleSettings.ImportIfRuleSatisfied Then
                        AppendSettingRow(StringTable.TextAt35974Len32(), StringTable.TextAt29128Len100())
                    Else
                        AppendSettingRow(StringTable.TextAt35974Len32(), StringTable.TextAt20850Len108())
                    End If
                Else
                    AppendSettingRow(StringTable.TextAt834Len12(), StringTable.TextAt31864Len46())
                End If
            End If
        Catch e As Exception
            ' Log errors, if any.
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt31048Len46(), StringTable.TextAt25490Len42(), e.Message)
        Finally
            CloseSectionTable()
            CloseSectionRow()
        End Try
    End Sub

    ''' <summary>
    ''' Writes the version row, the checked-out handling row and the check-in comment rows, in that
    ''' order.
    ''' </summary>
    Private Sub DisplayFileOptions(ByVal _TaskSettingsObj As TaskSettings)
        Dim _CheckInComment As String
        ' Starts empty, so a UserCheckedOutAction that matches none of the branches writes a row
        ' with an empty value.
        Dim _CheckedOutAction As String = ""
        Dim _VersionText As String = ""
        _CheckInComment = ""
        Try
            OpenSectionRow()
            AppendSectionTitle(StringTable.TextAt24882Len30())
            OpenSectionTable()
            ' VersionSuppressRequired picks one of two fixed descriptions.
            If _TaskSettingsObj.FileOptions.VersionSuppressRequired Then
                _VersionText = StringTable.TextAt24388Len132()
            Else
                _VersionText = StringTable.TextAt22264Len118()
            End If
            AppendSettingRow(StringTable.TextAt9630Len20(), _VersionText)
            If _TaskSettingsObj.FileOptions.UserCheckedOutAction = FileOptions.CheckedOutUserOptions.LeaveAsIs Then
                _CheckedOutAction = StringTable.ReadText20016Of22()
            ElseIf _TaskSettingsObj.FileOptions.UserCheckedOutAction = FileOptions.CheckedOutUserOptions.Overwrite Then
                _CheckedOutAction = StringTable.ReadText19318Of50()
            ElseIf _TaskSettingsObj.FileOptions.UserCheckedOutAction = FileOptions.CheckedOutUserOptions.Overwrite Then
                _CheckedOutAction = StringTable.ReadText18748Of62()
            End If
            AppendSettingRow(StringTable.TextAt17680Len132(), _CheckedOutAction)
            Select Case _TaskSettingsObj.FileOptions.DefaultCheckInCommentOption
                Case CheckInCommentOptions.Default
                    AppendSettingRow(StringTable.TextAt15490Len46(), StringTable.TextAt23416Len22())
                Case CheckInCommentOptions.Specified
                    AppendSettingRow(StringTable.TextAt15490Len46(), StringTable.TextAt26086Len24())
                    ' The comment is encoded first, and then two fixed two-character sequences are
                    ' replaced. Replacing after encoding keeps the inserted replacement text from
                    ' being escaped.
                    _CheckInComment = HtmlText(_TaskSettingsObj.FileOptions.CheckInComments)
                    If Not String.IsNullOrEmpty(_CheckInComment) Then
                        _CheckInComment = _CheckInComment.Replace(StringTable.TextAt702Len2(), StringTable.ReadText14984Of8())
                        _CheckInComment = _CheckInComment.Replace(StringTable.TextAt708Len2(), StringTable.ReadText37826Of8())
                        AppendSettingRow(StringTable.TextAt14724Len34(), _CheckInComment)
                    Else
                        ' An empty encoded comment shows fixed text instead of an empty value.
                        AppendSettingRow(StringTable.TextAt14724Len34(), StringTable.TextAt14090Len42())
                    End If
                Case CheckInCommentOptions.FromMetadata
                    AppendSettingRow(StringTable.TextAt15490Len46(), StringTable.TextAt71978Len38())
                    ' FromMetadata shows the same CheckInComments field, encoded but without the
                    ' sequence replacement, under a column label.
                    AppendSettingRow(StringTable.TextAt13424Len84(), HtmlText(_TaskSettingsObj.FileOptions.CheckInComments))
            End Select
        Catch e As Exception
            ' Log errors, if any.
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.ReadText25928Of34(), StringTable.TextAt12212Len32(), e.Message)
        Finally
            CloseSectionTable()
            CloseSectionRow()
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same title and version label as DisplayFileOptions but different version texts. It
    ''' always writes the comment row, whatever the comment option is.
    ''' </summary>
    Private Sub DisplayVersionOptions(ByVal _TaskSettingsObj As TaskSettings)
        Try
            OpenSectionRow()
            AppendSectionTitle(StringTable.TextAt24882Len30())
            OpenSectionTable()
            Dim _CheckInComment, _VersionText As String
            If _TaskSettingsObj.FileOptions.VersionSuppressRequired Then
                _VersionText = StringTable.ReadText11494Of138()
            Else
                _VersionText = StringTable.ReadText9114Of124()
            End If
            AppendSettingRow(StringTable.TextAt9630Len20(), _VersionText)
            ' Applies the same encode-then-replace steps as the Specified case in
            ' DisplayFileOptions.
            _CheckInComment = HtmlText(_TaskSettingsObj.FileOptions.CheckInComments)
            If Not String.IsNullOrEmpty(_CheckInComment) Then
                _CheckInComment = _CheckInComment.Replace(StringTable.TextAt702Len2(), StringTable.ReadText14984Of8())
                _CheckInComment = _CheckInComment.Replace(StringTable.TextAt708Len2(), StringTable.ReadText37826Of8())
                AppendSettingRow(StringTable.TextAt14724Len34(), _CheckInComment)
            Else
                AppendSettingRow(StringTable.TextAt14724Len34(), StringTable.TextAt14090Len42())
            End If
        Catch e As Exception
            ' Log errors, if any.
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.ReadText25928Of34(), StringTable.TextAt30126Len38(), e.Message)
        Finally
            CloseSectionTable()
            CloseSectionRow()
        End Try
    End Sub

    ''' <summary>
    ''' The section appears only when at least one of the four date flags is set. All four then get
    ''' a row, the folder pair first and the file pair after a separator row.
    ''' </summary>
    Private Sub DisplaySystemDates(ByVal _TaskSettingsObj As TaskSettings)
        Dim IsSectionOpened As Boolean = False
        Try
            If _TaskSettingsObj.Metadata.ImportFolderCreatedDate Or _TaskSettingsObj.Metadata.ImportFolderModifiedDate Or _TaskSettingsObj.Metadata.ImportFileCreatedDate Or _TaskSettingsObj.Metadata.ImportFileModifiedDate Then
                OpenSectionRow()
                AppendSectionTitle(StringTable.ReadText6024Of24())
                OpenSectionTable()
                IsSectionOpened = True
                AppendSettingRow(StringTable.ReadText5432Of34(), "")
                ' The created dates handle only two options, so any other option writes no row for
                ' that date. The modified-date selects below also handle SharePointColumn and
                ' None.
                If _TaskSettingsObj.Metadata.ImportFolderCreatedDate Then
                    Select Case _TaskSettingsObj.Metadata.FolderCreatedDateOptions
                        Case SystemDateUpdateOptions.UseSpecifiedValue
                            ' The date is formatted with TextEncoder.FormatValue and wrapped
                            ' between a leading and a trailing table text. The specified-value and
                            ' metadata-column cases differ only in the leading text.
                            AppendSettingRow(StringTable.TextAt4670Len38(), StringTable.ReadText3882Of70() & App.Text.TextEncoder.FormatValue(_TaskSettingsObj.Metadata.FolderCreatedDate) & StringTable.ReadText2350Of8())
                        Case SystemDateUpdateOptions.MetadataFileColumn
                            AppendSettingRow(StringTable.TextAt4670Len38(), StringTable.TextAt2280Len60() & App.Text.TextEncoder.FormatValue(_TaskSettingsObj.Metadata.FolderCreatedDate) & StringTable.ReadText2350Of8())
                    End Select
                Else
                    ' A flag that is off shows the same fixed text as the None option.
                    AppendSettingRow(StringTable.TextAt4670Len38(), StringTable.ReadText406Of4())
                End If
                If _TaskSettingsObj.Metadata.ImportFolderModifiedDate Then
                    Select Case _TaskSettingsObj.Metadata.FolderModifiedDateOptions
                        Case SystemDateUpdateOptions.UseSpecifiedValue
                            AppendSettingRow(StringTable.TextAt1340Len40(), StringTable.ReadText3882Of70() & App.Text.TextEncoder.FormatValue(_TaskSettingsObj.Metadata.FolderModifiedDate) & StringTable.ReadText2350Of8())
                        Case SystemDateUpdateOptions.SharePointColumn
                            AppendSettingRow(StringTable.TextAt1340Len40(), StringTable.ReadText46018Of68())
                        Case SystemDateUpdateOptions.MetadataFileColumn
                            AppendSettingRow(StringTable.TextAt1340Len40(), StringTable.TextAt2280Len60() & App.Text.TextEncoder.FormatValue(_TaskSettingsObj.Metadata.FolderModifiedDate) & StringTable.ReadText2350Of8())
                        Case SystemDateUpdateOptions.None
                            AppendSettingRow(StringTable.TextAt1340Len40(), StringTable.ReadText406Of4())
                    End Select
                Else
                    AppendSettingRow(StringTable.TextAt1340Len40(), StringTable.ReadText406Of4())
                End If
                ' Separator row between the folder dates and the file dates.
                AppendSettingRow(StringTable.ReadText702Of30(), "")
                If _TaskSettingsObj.Metadata.ImportFileCreatedDate Then
                    Select Case _TaskSettingsObj.Metadata.FileCreatedDateOptions
                        Case SystemDateUpdateOptions.UseSpecifiedValue
                            AppendSettingRow(StringTable.TextAt4670Len38(), StringTable.ReadText3882Of70() & App.Text.TextEncoder.FormatValue(_TaskSettingsObj.Metadata.FileCreatedDate) & StringTable.ReadText2350Of8())
                        Case SystemDateUpdateOptions.MetadataFileColumn
                            AppendSettingRow(StringTable.TextAt4670Len38(), StringTable.TextAt2280Len60() & App.Text.TextEncoder.FormatValue(_TaskSettingsObj.Metadata.FileCreatedDate) & StringTable.ReadText2350Of8())
                    End Select
                Else
                    AppendSettingRow(StringTable.TextAt4670Len38(), StringTable.ReadText406Of4())
                End If
                If _TaskSettingsObj.Metadata.ImportFileModifiedDate Then
                    Select Case _TaskSettingsObj.Metadata.FileModifiedDateOptions
                        Case SystemDateUpdateOptions.UseSpecifiedValue
                            AppendSettingRow(StringTable.TextAt1340Len40(), StringTable.ReadText3882Of70() & App.Text.TextEncoder.FormatValue(_TaskSettingsObj.Metadata.FileModifiedDate) & StringTable.ReadText2350Of8())
                        Case SystemDateUpdateOptions.SharePointColumn
                            AppendSettingRow(StringTable.TextAt1340Len40(), StringTable.ReadText46018Of68())
                        Case SystemDateUpdateOptions.MetadataFileColumn
                            AppendSettingRow(StringTable.TextAt1340Len40(), StringTable.TextAt2280Len60() & App.Text.TextEncoder.FormatValue(_TaskSettingsObj.Metadata.FileModifiedDate) & StringTable.ReadText2350Of8())
                        Case SystemDateUpdateOptions.None
                            AppendSettingRow(StringTable.TextAt1340Len40(), StringTable.ReadText406Of4())
                    End Select
                Else
                    AppendSettingRow(StringTable.TextAt1340Len40(), StringTable.ReadText406Of4())
                End If
            End If
        Catch e As Exception
            ' Log errors, if any.
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.ReadText25928Of34(), StringTable.TextAt332Len32(), e.Message)
        Finally
            If IsSectionOpened Then
                CloseSectionTable()
                CloseSectionRow()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same layout as DisplaySystemDates for the four user fields. Here the formatted
    ''' value is also passed through HtmlText before it is wrapped.
    ''' </summary>
    Private Sub DisplaySystemUsers(ByVal _TaskSettingsObj As TaskSettings)
        Dim IsSectionOpened As Boolean = False
        Try
            If _TaskSettingsObj.Metadata.ImportFolderCreatedBy Or _TaskSettingsObj.Metadata.ImportFolderModifiedBy Or _TaskSettingsObj.Metadata.ImportFileCreatedBy Or _TaskSettingsObj.Metadata.ImportFileModifiedBy Then
                OpenSectionRow()
                AppendSectionTitle(StringTable.ReadText74990Of24())
                OpenSectionTable()
                IsSectionOpened = True
                AppendSettingRow(StringTable.ReadText5432Of34(), "")
                If _TaskSettingsObj.Metadata.ImportFolderCreatedBy Then
                    Select Case _TaskSettingsObj.Metadata.FolderCreatedByOptions
                        Case SystemUserUpdateOptions.MetadataFileColumn
                            AppendSettingRow(StringTable.ReadText74570Of34(), StringTable.ReadText74084Of58() & HtmlText(App.Text.TextEncoder.FormatValue(_TaskSettingsObj.Metadata.FolderCreatedBy)) & StringTable.ReadText2350Of8())
                        Case SystemUserUpdateOptions.UseSpecifiedValue
                            AppendSettingRow(StringTable.ReadText74570Of34(), StringTable.ReadText3882Of70() & HtmlText(App.Text.TextEncoder.FormatValue(_TaskSettingsObj.Metadata.FolderCreatedBy)) & StringTable.ReadText2350Of8())
                        Case SystemUserUpdateOptions.None
                            AppendSettingRow(StringTable.ReadText74570Of34(), StringTable.ReadText406Of4())
                    End Select
                Else
                    AppendSettingRow(StringTable.ReadText74570Of34(), StringTable.ReadText406Of4())
                End If
                If _TaskSettingsObj.Metadata.ImportFolderModifiedBy Then
                    Select Case _TaskSettingsObj.Metadata.FolderModifiedByOptions
                        Case SystemUserUpdateOptions.MetadataFileColumn
                            AppendSettingRow(StringTable.ReadText73134Of36(), StringTable.ReadText72628Of56() & HtmlText(App.Text.TextEncoder.FormatValue(_TaskSettingsObj.Metadata.FolderModifiedBy)) & StringTable.ReadText2350Of8())
                        Case SystemUserUpdateOptions.UseSpecifiedValue
                            ' Folder modified-by uses its own leading text for a specified value,
                            ' while the other three user fields share one.
                            AppendSettingRow(StringTable.ReadText73134Of36(), StringTable.ReadText72016Of68() & HtmlText(App.Text.TextEncoder.FormatValue(_TaskSettingsObj.Metadata.FolderModifiedBy)) & StringTable.ReadText2350Of8())
                        Case SystemUserUpdateOptions.SharePointColumn
                            AppendSettingRow(StringTable.ReadText73134Of36(), StringTable.ReadText42954Of78())
                        Case SystemUserUpdateOptions.None
                            AppendSettingRow(StringTable.ReadText73134Of36(), StringTable.ReadText406Of4())
                    End Select
                Else
                    AppendSettingRow(StringTable.ReadText73134Of36(), StringTable.ReadText406Of4())
                End If
                AppendSettingRow(StringTable.ReadText702Of30(), "")
                If _TaskSettingsObj.Metadata.ImportFileCreatedBy Then
                    ' File created-by handles only MetadataFileColumn and UseSpecifiedValue, so
                    ' other options write no row. The folder created-by select above also handles
                    ' None.
                    Select Case _TaskSettingsObj.Metadata.FileCreatedByOptions
                        Case SystemUserUpdateOptions.MetadataFileColumn
                            AppendSettingRow(StringTable.ReadText74570Of34(), StringTable.ReadText74084Of58() & HtmlText(App.Text.TextEncoder.FormatValue(_TaskSettingsObj.Metadata.FileCreatedBy)) & StringTable.ReadText2350Of8())
                        Case SystemUserUpdateOptions.UseSpecifiedValue
                            AppendSettingRow(StringTable.ReadText74570Of34(), StringTable.ReadText3882Of70() & HtmlText(App.Text.TextEncoder.FormatValue(_TaskSettingsObj.Metadata.FileCreatedBy)) & StringTable.ReadText2350Of8())
                    End Select
                Else
                    AppendSettingRow(StringTable.ReadText74570Of34(), StringTable.ReadText406Of4())
                End If
                If _TaskSettingsObj.Metadata.ImportFileModifiedBy Then
                    Select Case _TaskSettingsObj.Metadata.FileModifiedByOptions
                        Case SystemUserUpdateOptions.MetadataFileColumn
                            AppendSettingRow(StringTable.ReadText73134Of36(), StringTable.ReadText72628Of56() & HtmlText(App.Text.TextEncoder.FormatValue(_TaskSettingsObj.Metadata.FileModifiedBy)) & StringTable.ReadText2350Of8())
                        Case SystemUserUpdateOptions.UseSpecifiedValue
                            AppendSettingRow(StringTable.ReadText73134Of36(), StringTable.ReadText3882Of70() & HtmlText(App.Text.TextEncoder.FormatValue(_TaskSettingsObj.Metadata.FileModifiedBy)) & StringTable.ReadText2350Of8())
                        Case SystemUserUpdateOptions.SharePointColumn
                            AppendSettingRow(StringTable.ReadText73134Of36(), StringTable.ReadText42954Of78())
                        Case SystemUserUpdateOptions.None
                            AppendSettingRow(StringTable.ReadText73134Of36(), StringTable.ReadText406Of4())
                    End Select
                Else
                    AppendSettingRow(StringTable.ReadText73134Of36(), StringTable.ReadText406Of4())
                End If
            End If
        Catch e As Exception
            ' Log errors, if any.
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.ReadText25928Of34(), StringTable.TextAt70890Len32(), e.Message)
        Finally
            If IsSectionOpened Then
                CloseSectionTable()
                CloseSectionRow()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Shown only when either column collection has entries. Or reads both Count values, and the
    ''' check is outside the Try, so a Nothing collection throws into the outer Catch of
    ''' DisplayTaskSettings.
    ''' </summary>
    Private Sub DisplayMetadataColumns(ByVal _TaskSettingsObj As TaskSettings)
        If _TaskSettingsObj.FolderMetadataColumns.Count > 0 Or _TaskSettingsObj.FileMetadataColumns.Count > 0 Then
            OpenSectionRow()
            AppendSectionTitle(StringTable.ReadText70116Of40())
            OpenSectionTable()
            Try
                If _TaskSettingsObj.FolderMetadataColumns.Count > 0 Then
                    ' A label row with an empty value heads the folder columns.
                    AppendSettingRow(StringTable.ReadText69688Of52(), "")
                    For Each _FolderColumn As FolderMetadata In _TaskSettingsObj.FolderMetadataColumns
                        ' DisplayValue is preferred, and the raw Value is used only when
                        ' DisplayValue is empty or Nothing. Name and value are encoded, and the
                        ' value then gets the same two sequence replacements as check-in comments.
                        If String.IsNullOrEmpty(_FolderColumn.DisplayValue) Then
                            AppendSettingRow(HtmlText(_FolderColumn.ColumnName), HtmlText(_FolderColumn.Value).Replace(StringTable.TextAt702Len2(), StringTable.ReadText14984Of8()).Replace(StringTable.TextAt708Len2(), StringTable.ReadText37826Of8()))
                        Else
                            AppendSettingRow(HtmlText(_FolderColumn.ColumnName), HtmlText(_FolderColumn.DisplayValue).Replace(StringTable.TextAt702Len2(), StringTable.ReadText14984Of8()).Replace(StringTable.TextAt708Len2(), StringTable.ReadText37826Of8()))
                        End If
                    Next
                End If
                If _TaskSettingsObj.FileMetadataColumns.Count > 0 Then
                    AppendSettingRow(StringTable.ReadText16732Of48(), "")
                    For Each _FileColumn As FileMetadata In _TaskSettingsObj.FileMetadataColumns
                        If String.IsNullOrEmpty(_FileColumn.DisplayValue) Then
                            AppendSettingRow(HtmlText(_FileColumn.ColumnName), HtmlText(_FileColumn.Value).Replace(StringTable.TextAt702Len2(), StringTable.ReadText14984Of8()).Replace(StringTable.TextAt708Len2(), StringTable.ReadText37826Of8()))
                        Else
                            AppendSettingRow(HtmlText(_FileColumn.ColumnName), HtmlText(_FileColumn.DisplayValue).Replace(StringTable.TextAt702Len2(), StringTable.ReadText14984Of8()).Replace(StringTable.TextAt708Len2(), StringTable.ReadText37826Of8()))
                        End If
                    Next
                End If
            Catch e As Exception
                ' Log errors, if any.
                Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.ReadText25928Of34(), StringTable.ReadText68128Of52(), e.Message)
            End Try
            CloseSectionTable()
            CloseSectionRow()
        End If
    End Sub

    ''' <summary>
    ''' DataTable.Select applies a filter expression and returns the matching rows. The section
    ''' appears only when at least one row matches, and the rows are used only for that count.
    ''' </summary>
    Private Sub DisplayFolderSelection(ByVal _TaskSettingsObj As TaskSettings)
        If _TaskSettingsObj.UpdateItems.DataSource IsNot Nothing Then
            Dim _SelectedRows As DataRow() = _TaskSettingsObj.UpdateItems.DataSource.Select(StringTable.ReadText49970Of34())
            If _SelectedRows.Length > 0 Then
                Try
                    OpenSectionRow()
                    ' Compares the object's own TaskType, read through TaskBase, with the same
                    ' text that selects the second section list in DisplayTaskSettings. When they
                    ' differ, the section has no title.
                    If DirectCast(_TaskSettingsObj, TaskBase).TaskType = StringTable.TextAt41224Len8() Then
                        AppendSectionTitle(StringTable.ReadText6258Of30())
                    End If
                    OpenSectionTable()
                    ' The body is three fixed lines from the table; no row data is written.
                    b_StringBuilder.AppendLine(StringTable.ReadText67152Of28())
                    b_StringBuilder.AppendLine(StringTable.ReadText66072Of158())
                    b_StringBuilder.AppendLine(StringTable.ReadText15058Of10())
                Catch e As Exception
                    ' Log errors, if any.
                    Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.ReadText25928Of34(), StringTable.ReadText64180Of36(), e.Message)
                Finally
                    CloseSectionTable()
                    CloseSectionRow()
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same as DisplayFolderSelection, with a different filter, title and body text.
    ''' </summary>
    Private Sub DisplayFileSelection(ByVal _TaskSettingsObj As TaskSettings)
        If _TaskSettingsObj.UpdateItems.DataSource IsNot Nothing Then
            Dim _SelectedRows As DataRow() = _TaskSettingsObj.UpdateItems.DataSource.Select(StringTable.ReadText48666Of34())
            If _SelectedRows.Length > 0 Then
                Try
                    OpenSectionRow()
                    If DirectCast(_TaskSettingsObj, TaskBase).TaskType = StringTable.TextAt41224Len8() Then
                        AppendSectionTitle(StringTable.ReadText24032Of30())
                    End If
                    OpenSectionTable()
                    b_StringBuilder.AppendLine(StringTable.ReadText67152Of28())
                    b_StringBuilder.AppendLine(StringTable.ReadText11162Of174())
                    b_StringBuilder.AppendLine(StringTable.ReadText15058Of10())
                Catch e As Exception
                    ' Log errors, if any.
                    Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.ReadText25928Of34(), StringTable.ReadText61054Of36(), e.Message)
                Finally
                    CloseSectionTable()
                    CloseSectionRow()
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns text only for the SpecifiedUser credential type: the user name placed between two
    ''' table texts. The result is stored for UserContextText rather than written to the page, and
    ''' the name is not encoded.
    ''' </summary>
    Private Function GetUserContextText(ByVal _TaskSettingsObj As TaskSettings) As String
        Dim _ContextText As String = String.Empty
        Try
            Dim _CredentialType As SiteCredentialType = _TaskSettingsObj.DestinationSite.UserContextType
            If _CredentialType = SiteCredentialType.SpecifiedUser Then
                _ContextText = _ContextText & StringTable.ReadText60542Of24() & _TaskSettingsObj.DestinationSite.UserContextName & StringTable.ReadText12066Of4()
            End If
        Catch e As Exception
            ' Any failure, such as a DestinationSite that is Nothing, yields an empty string after
            ' logging.
            _ContextText = String.Empty
            ' Log errors, if any.
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.ReadText25928Of34(), StringTable.ReadText60104Of50(), e.Message)
        End Try
        Return _ContextText
    End Function

#End Region

End Class
End Namespace
